' Turns the rows of a query into a list of T. The column-to-property map comes from a registered
' fluent map if there is one, and otherwise from annotations on T. On each GetList call, GetObject
' compiles a lambda that creates a T and sets each mapped property from GetValue, which reads the
' current row of the Recordset and converts it. GetList then walks the recordset until EoF,
' calling the lambda once per row. RecorsetFactoryHandler must be assigned before the first
' GetList call.
Imports System.Linq.Expressions

Public Class RecordSetConverter
    Implements IDisposable

    ''' <summary>
    ''' Shared by every instance; each GetList call invokes it to get a fresh recordset.
    ''' </summary>
    Public Shared RecorsetFactoryHandler As Func(Of SAPbobsCOM.Recordset)

    Private Property _MapList As List(Of DataReaderConverter.AuxColumnMap)
    Private Property _Recordset As SAPbobsCOM.Recordset

    Public Function GetList(Of T)(ByVal Query As String) As List(Of T)
        Dim TEntityMap = FluentMap.Container.Resolve(Of T)()
        If TEntityMap Is Nothing Then
            _MapList = DataReaderConverter.GetMapListFromAnnotations(GetType(T))
        Else
            _MapList = DataReaderConverter.GetMapListFromFluentMap(GetType(T))
        End If

        Dim objectFactory = GetObject(Of T)()
        Dim _listResult = New List(Of T)()
        ' A recordset left from an earlier call is released before the new one is made, so its COM
        ' object is freed without waiting for garbage collection.
        If _Recordset IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(_Recordset) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Recordset)
        _Recordset = RecorsetFactoryHandler.Invoke()
        _Recordset.DoQuery(Query)
        If _Recordset.EoF = False Then
            While (_Recordset.EoF = False)
                Dim obj As T = objectFactory.Invoke(Me)
                _listResult.Add(obj)
                _Recordset.MoveNext()
            End While
        End If

        Return _listResult
    End Function

    ''' <summary>
    ''' T needs a public parameterless constructor, and each map's PropertyName must name a public
    ''' property of T. GetValue is looked up by name through reflection, so renaming it breaks this.
    ''' </summary>
    Private Function GetObject(Of T)() As Func(Of RecordSetConverter, T)
        Dim entity As Type = GetType(T)

        Dim reader As Type = GetType(RecordSetConverter)
        Dim methodG As System.Reflection.MethodInfo = reader.GetMethod("GetValue")
        Dim parameter As ParameterExpression = Expression.Parameter(reader, "rsc")

        Dim list As New List(Of MemberBinding)
        For Each map As DataReaderConverter.AuxColumnMap In _MapList

            Dim prop As System.Reflection.PropertyInfo = entity.GetProperty(map.PropertyName)
            Dim columnName As ConstantExpression = Expression.Constant(map.ColumnName)
            Dim bind As MemberBinding

            Dim vals As MethodCallExpression = Expression.Call(parameter, methodG, columnName, Expression.Constant(prop.PropertyType))
            ' GetValue returns Object, so its result is cast to the property type, for example a
            ' boxed Integer to Integer.
            Dim convertedCall As UnaryExpression = Expression.Convert(vals, prop.PropertyType)
            bind = Expression.Bind(entity.GetMember(prop.Name)(0), convertedCall)

            list.Add(bind)
        Next

        Dim body As Expression = Expression.MemberInit(Expression.[New](entity), list)

        Return Expression.Lambda(Of Func(Of RecordSetConverter, T))(body, New ParameterExpression() {parameter}).Compile()
    End Function

    ''' <summary>
    ''' Nullable targets are converted to their underlying type. A one-character string becomes a
    ''' Boolean that is True only for "Y" or "S", so "N" gives False. An enum is parsed from the
    ''' value's string form, so 2 gives the member whose value is 2. Any other mismatch goes through
    ''' Convert.ChangeType.
    ''' </summary>
    Public Function GetValue(ByVal ColumnName As String, ByVal TargetType As Type) As Object

        Dim columnType As Type = If(Nullable.GetUnderlyingType(TargetType), TargetType)
        Dim value As Object = _Recordset.Fields.Item(ColumnName).Value
        Dim valueTypeName As Type = value.GetType

        If valueTypeName Is columnType Then
            GetValue = value
        ElseIf columnType.IsEnum Then
            GetValue = System.Enum.Parse(columnType, CStr(value))
        ElseIf (columnType Is GetType(Boolean) AndAlso valueTypeName Is GetType(String) AndAlso value.ToString.Length = 1) Then
            GetValue = CBool(value = "Y") OrElse CBool(value = "S")
        Else
            GetValue = Convert.ChangeType(value, columnType)
        End If

    End Function

#Region "Ids Disposing e Finalizing elements"

    Private _Disposed As Boolean

    '''<summary>Released unmanaged and managed resources</summary>
    '''<param name="disposing">true if managed resources have to be delete explicitly, false if wasn´t</param>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If _Disposed Then Return '01 Atention: the disposing code does not run twice
        If disposing Then 'fase 1: managed elements disposing code
            _MapList = Nothing
            ' Releases the COM recordset at once instead of leaving it to garbage collection.
            If _Recordset IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(_Recordset) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Recordset)
            _Recordset = Nothing
        End If
        _Disposed = True
    End Sub

    '''<summary>Released managed and unmanaged resources</summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        'Do not change this fonte. Place code in Dispose(boolean disposing) method
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
