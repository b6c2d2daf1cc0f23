' Plain data holder for a state code, county code and county name.
Namespace Models
    Public Class IBGECountyModel
        Public Property StateCode As String
        Public Property CountyCode As String
        Public Property CountyName As String
    End Class
End Namespace
