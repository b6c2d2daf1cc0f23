Namespace Models
    ''' <summary>The proxy settings row of @LORLEZA_PROXY (ProxyController.GetProxyModel).</summary>
    Public Class ProxyModel
        Public Property ServerNameOrIp As String
        Public Property Port As Integer
        Public Property User As String
        ''' <summary>Still encrypted, as stored; ProxyController decrypts it.</summary>
        Public Property Password As String

        ''' <summary>
        ''' Reads only the recordset's current row, so the caller must position it first; each
        ''' column passes through AsText.
        ''' </summary>
        Public Sub New(rs As SAPbobsCOM.Recordset)
            ServerNameOrIp = AsText(rs.Fields.Item("U_ServerNameOrIP").Value)
            User = AsText(rs.Fields.Item("U_User").Value)
            Password = AsText(rs.Fields.Item("U_Password").Value)
            Dim portValue As String = AsText(rs.Fields.Item("U_Port").Value)
            ' Port stays 0 unless the text is numeric: "8080" gives 8080, while an empty or null
            ' column gives 0.
            If IsNumeric(portValue) Then Port = CInt(portValue)
        End Sub

        Private Shared Function AsText(value As Object) As String
            ' Null and DBNull become an empty string; any other value is converted to text and
            ' trimmed of surrounding whitespace.
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            Return CStr(value).Trim()
        End Function
    End Class
End Namespace
