' Holds one shared registry from an entity type to its fluent map instance. RegisterMap fills it,
' and Resolve reads it; DataReaderConverter uses Resolve to choose between fluent and annotation
' mapping.
Namespace FluentMap
Public Class Container

    Private Shared _Maps As Dictionary(Of Type, Object)

    Private Sub New()
    End Sub

    Public Shared Sub RegisterMap(Of TConfig)()
        If _Maps Is Nothing Then
            _Maps = New Dictionary(Of Type, Object)
        End If

        ' The key is the first generic argument of TConfig's direct base type, so TConfig must
        ' inherit EntityMap(Of TEntity) directly. Registering the same entity twice throws from
        ' Dictionary.Add.
        _Maps.Add(GetType(TConfig).BaseType.GenericTypeArguments(0), Activator.CreateInstance(Of TConfig))
    End Sub

    Public Shared Function Resolve(Of TEntity)() As EntityMap(Of TEntity)
        Return Resolve(GetType(TEntity))
    End Function

    ''' <summary>
    ''' Returns Nothing when nothing is registered or the type has no map.
    ''' </summary>
    Public Shared Function Resolve(Type As Type) As Object
        If _Maps IsNot Nothing AndAlso _Maps.Count > 0 Then
            Dim res = From x In _Maps
                      Where x.Key Is Type

            If res IsNot Nothing AndAlso res.Count > 0 Then
                Return res.FirstOrDefault.Value
            End If
        End If

        Return Nothing
    End Function

End Class
End Namespace
