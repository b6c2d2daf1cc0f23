' Plain data holder for one tax-rate record identified by an NCM_NBS code and EX. Every field, the
' rates included, is kept as a string, so callers must parse any numbers themselves.
Namespace Models
    Public Class IBPTaxModel
        Public Property Code As String
        Public Property NCM_NBS As String
        Public Property EX As String
        Public Property TableName As String
        Public Property NationalRate As String
        Public Property ImportRate As String
        Public Property StateRate As String
        Public Property CountyRate As String
        Public Property Key As String
        Public Property Version As String
        Public Property Source As String
        Public Property UF As String
    End Class
End Namespace
