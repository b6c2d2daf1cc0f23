' Base class for the fluent map of one entity type. A subclass calls ToTable, HasDescription and
' Map, and each call returns an object so further calls can be chained. Map turns a property
' lambda into a PropertyMap and appends it to PropertyMaps. Once the subclass is registered in
' Container, DataReaderConverter reads PropertyMaps to build its column list.
Imports System.Reflection
Imports System.Linq.Expressions
Imports ToSleepFramework.Extensions

Namespace FluentMap

    Public MustInherit Class EntityMap(Of TEntity)

        Private _EntityType As Type
        Private _TableName As String
        Private _Description As String
        ''' <summary>
        ''' Entries keep the order of the Map calls that added them.
        ''' </summary>
        Private _PropertyMaps As New List(Of PropertyMap)

        Public Sub New()
            _EntityType = GetType(TEntity)
        End Sub

        Public ReadOnly Property EntityType() As Type
            Get
                Return _EntityType
            End Get
        End Property

        Public ReadOnly Property TableName() As String
            Get
                Return _TableName
            End Get
        End Property

        ''' <summary>
        ''' The 17-character limit applies unless the flag is True. For example, a 20-character name
        ''' throws by default and is accepted when True is passed.
        ''' </summary>
        Public Function ToTable(Name As String, Optional EnforceTableNameLengthGreaterThan17 As Boolean = False) As EntityMap(Of TEntity)
            If String.IsNullOrEmpty(Name) Then
                Throw New ArgumentNullException(NameOf(Name))
            End If

            Dim maxlen As Integer = 17
            If Not EnforceTableNameLengthGreaterThan17 AndAlso Name.Length > maxlen Then
                Throw New Exception(String.Format("{0} maxlength cannot exceed {1}, current maxlength is {2}.", NameOf(Name), maxlen, Name.Length))
            End If

            _TableName = Name
            Return Me
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return _Description
            End Get
        End Property

        ''' <summary>
        ''' An empty value or Nothing throws, and so does anything over 30 characters; a
        ''' 31-character description is rejected.
        ''' </summary>
        Public Function HasDescription(Value As String) As EntityMap(Of TEntity)
            If String.IsNullOrEmpty(Value) Then
                Throw New ArgumentNullException(NameOf(Value))
            End If

            Dim maxlen As Integer = 30
            If Value.Length > maxlen Then
                Throw New Exception(String.Format("{0} maxlength cannot exceed {1}, current maxlength is {2}.", NameOf(Description), maxlen, Value.Length))
            End If

            _Description = Value
            Return Me
        End Function

        Public ReadOnly Property PropertyMaps As List(Of PropertyMap)
            Get
                Return _PropertyMaps
            End Get
        End Property

        ''' <summary>
        ''' Returns the new PropertyMap so the caller can chain column settings onto it. Duplicates
        ''' are checked by property name before adding, so mapping the same property twice throws
        ''' and the list keeps one entry per property.
        ''' </summary>
        Public Function Map(Exp As Expression(Of Func(Of TEntity, Object))) As PropertyMap
            Dim pro As PropertyInfo = Exp.GetPropertyInfoFromExpressionBody
            Dim mapp As PropertyMap = GetPropertyMap(pro)

            ThrowIfDuplicateMapping(mapp)
            PropertyMaps.Add(mapp)

            Return mapp
        End Function

        Private Sub ThrowIfDuplicateMapping(map As PropertyMap)
            If PropertyMaps.Any(Function(p) p.PropertyInfo.Name = map.PropertyInfo.Name) Then
                Throw New Exception(String.Format("Duplicate mapping detected. Property '{0}' is already mapped.", map.PropertyInfo.Name))
            End If
        End Sub

        Private Function GetPropertyMap(pro As PropertyInfo) As PropertyMap
            Dim map As New PropertyMap(pro)
            Return map
        End Function

    End Class

End Namespace
