' Turns the rows of a data reader into a list of objects of a given type. GetList first builds a
' property-to-column list, from a registered fluent map when one exists or else from data
' annotations on the type's properties. It then compiles that list into a delegate that creates
' and fills one object. The delegate calls GetValue on this same instance, and GetValue reads the
' current row of the reader stored in _DataReader, so one instance serves one GetList call at a
' time. GetValue converts each raw column value to the property's type.
Imports System.Linq.Expressions
Imports System.Reflection

Public Class DataReaderConverter : Implements IDisposable

    ''' <summary>
    ''' One property-to-column pair. PropertyName must name a public property of the target type,
    ''' and ColumnName is the reader column that property is filled from.
    ''' </summary>
    Public Class AuxColumnMap
        Public Property PropertyName As String
        Public Property ColumnName As String
    End Class

    Private Property _MapList As List(Of AuxColumnMap)
    Private Property _DataReader As IDataReader

    ''' <summary>
    ''' The delegate is compiled before the reader is opened, but it only touches _DataReader when
    ''' invoked, so _DataReader must be assigned before the first call to get_o. Each row yields one
    ''' new T, and an empty result set gives an empty list.
    ''' </summary>
    Public Function GetList(Of T)(ByRef p As Predicate, ByRef sa As ToSleepFramework.Interfaces.ISessionAccess) As List(Of T)
        Dim map = FluentMap.Container.Resolve(Of T)()

        If map Is Nothing Then
            _MapList = GetMapListFromAnnotations(GetType(T))
        Else
            _MapList = GetMapListFromFluentMap(GetType(T))
        End If

        Dim get_o = GetObject(Of T)()
        Dim lista As New List(Of T)
        _DataReader = sa.GetDataReader(p)

        ' The Using block disposes the reader even when a conversion throws partway through the
        ' rows.
        Using dr As IDataReader = _DataReader
            While dr.Read
                Dim item As T = get_o(Me)
                lista.Add(item)
            End While
            dr.Close()
        End Using

        Return lista
    End Function

    ''' <summary>
    ''' Properties marked IgnoreOnSetValue are left out, so their columns never need to exist in the
    ''' reader. ColumnName is copied exactly as the map holds it.
    ''' </summary>
    Public Shared Function GetMapListFromFluentMap(Type As Type) As List(Of AuxColumnMap)

        Dim map = ToSleepFramework.FluentMap.Container.Resolve(Type)
        If map Is Nothing Then
            Throw New Exception(String.Format("{0} should be registered in FluentMap.Container.", Type.FullName))
        End If

        Dim lista As New List(Of AuxColumnMap)
        ' Pm is typed Object, so its members are bound late at run time.
        For Each Pm As Object In map.PropertyMaps
            If Not Pm.IgnoreOnSetValue Then
                Dim mItem As New AuxColumnMap
                With mItem
                    .PropertyName = Pm.PropertyInfo.Name
                    .ColumnName = Pm.ColumnName
                    lista.Add(mItem)
                End With
            End If
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Every public property without NotMapped is kept, and its column name defaults to the
    ''' property name. Only a non-empty Column name replaces it, e.g. a property Total marked
    ''' Column("DOC_TOTAL") is read from column DOC_TOTAL.
    ''' </summary>
    Public Shared Function GetMapListFromAnnotations(Type As Type) As List(Of AuxColumnMap)
        Dim lista As New List(Of AuxColumnMap)
        For Each info As PropertyInfo In Type.GetProperties()
            If info.GetCustomAttribute(Of System.ComponentModel.DataAnnotations.Schema.NotMappedAttribute) Is Nothing Then
                Dim mItem As New AuxColumnMap
                With mItem
                    .PropertyName = info.Name
                    .ColumnName = info.Name
                End With

                Dim col As System.ComponentModel.DataAnnotations.Schema.ColumnAttribute = info.GetCustomAttribute(Of System.ComponentModel.DataAnnotations.Schema.ColumnAttribute)
                If col IsNot Nothing Then
                    If Not String.IsNullOrEmpty(col.Name) Then
                        mItem.ColumnName = col.Name
                    End If
                End If

                lista.Add(mItem)
            End If
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Builds the equivalent of Function(drc) New T With {.Prop = CType(drc.GetValue("Col",
    ''' GetType(PropType)), PropType), ...}, with one binding per entry of _MapList, so _MapList
    ''' must be filled first. Expression.New needs a public parameterless constructor on T.
    ''' </summary>
    Private Function GetObject(Of T)() As Func(Of DataReaderConverter, T)

        Dim ot As Type = GetType(T)
        Dim ct As Type = GetType(DataReaderConverter)

        ' GetValue is found by name here, so it must stay public and have a single overload.
        Dim mi = ct.GetMethod("GetValue")
        Dim pe = Expression.Parameter(ct, "drc")
        Dim mbl As New List(Of MemberBinding)
        For Each pm As AuxColumnMap In _MapList
            Dim pi = ot.GetProperty(pm.PropertyName)
            Dim ce = Expression.Constant(pm.ColumnName)
            Dim ue = Expression.Convert(Expression.Call(pe, mi, ce, Expression.Constant(pi.PropertyType)), pi.PropertyType)
            Dim mb = Expression.Bind(ot.GetMember(pi.Name)(0), ue)
            mbl.Add(mb)
        Next

        Dim ob = Expression.MemberInit(Expression.[New](ot), mbl)
        Dim l = Expression.Lambda(Of Func(Of DataReaderConverter, T))(ob, New ParameterExpression() {pe})
        Return l.Compile()
    End Function

    ''' <summary>
    ''' Reads the named column of the current row. A Nullable target is matched on its underlying
    ''' type, so a DBNull for an Integer? property yields 0 through GetDefaultValue, not Nothing.
    ''' </summary>
    Public Function GetValue(ColumnName As String, TargetType As Type) As Object
        Dim underType As Type = Nullable.GetUnderlyingType(TargetType)
        Dim realType As Type = If(underType Is Nothing, TargetType, underType)
        Dim o As Object = _DataReader(ColumnName)
        Dim ot = o.GetType

        If ot Is realType Then
            Return o
        ElseIf o Is DBNull.Value Then
            Return GetDefaultValue(realType)
        ElseIf realType.IsEnum Then
            ' Accepts either a member name or its numeric text, e.g. a column value 3 becomes "3"
            ' through CStr and parses to the member whose value is 3.
            Return [Enum].Parse(realType, CStr(o))
        ElseIf realType Is GetType(Boolean) AndAlso ot Is GetType(String) AndAlso o.ToString.Length = 1 Then
            Return (o = "Y") OrElse (o = "S")
        Else
            ' Handles conversions between IConvertible types, e.g. an Int16 column filling an
            ' Integer property.
            Return Convert.ChangeType(o, realType)
        End If

    End Function

    ''' <summary>
    ''' Value types get their zero value (0, False, Date.MinValue) and String gets an empty string.
    ''' Any other reference type gets Nothing.
    ''' </summary>
    Private Function GetDefaultValue(Type As Type) As Object
        Dim ret As Object = Nothing

        If Type.IsValueType Then
            ret = Activator.CreateInstance(Type)
        ElseIf Type Is GetType(String) Then
            ret = String.Empty
        End If

        Return ret
    End Function

#Region "IDisposable Support"
    Private _Disposed As Boolean

    ' Este código foi adicionado para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only drops references. The flag makes a second call do nothing.
        If Not Me._Disposed Then
            If disposing Then
                _MapList = Nothing
                _DataReader = Nothing
            End If
        End If
        Me._Disposed = True
    End Sub

    ' Este código foi adicionado para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
