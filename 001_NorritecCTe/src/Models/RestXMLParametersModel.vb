Namespace Models
    ''' <summary>The filter of the XML restore (LORLEZARestXML to RestXMLController.GetDocs).</summary>
    Public Class RestXMLParametersModel
        Public Property BPLId As Integer
        Public Property CardCode As String
        Public Property DocTypes As List(Of SAPbobsCOM.BoObjectTypes)
        Public Property From As Date
        Public Property [To] As Date
    End Class
End Namespace
