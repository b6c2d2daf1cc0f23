Namespace Helpers
Partial Public Class XmlHelper

    ''' <summary>Typed form of Deserialize(type, xml).</summary>
    Public Shared Function Deserialize(Of T)(xml As String) As T
        Return CType(Deserialize(GetType(T), xml), T)
    End Function

End Class
End Namespace
