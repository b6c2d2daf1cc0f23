' Looks up IBGE county data for SAP city codes through named queries, and returns either a single
' model or the raw city and state lists as DataTables.
Imports B1.Forms.Adapters
Imports Norritec.CTe.Helpers

Namespace Controllers
Public Class IBGECountyController
    Private Sub New()

    End Sub

    Public Shared Function GetIBGECounty(CityCodeSAP As Integer) As Models.IBGECountyModel
        Dim lQuery = String.Format(Controllers.QueryController.GetQuery("IBGECountyController.GetIBGECounty.R"), CityCodeSAP)
        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQuery)
        Dim lModel As New Norritec.CTe.Models.IBGECountyModel

        If Not lRecordset.EoF Then
            ' The county code is cut to its first 7 characters and the state code is the first 2
            ' of those, so an IbgeCode of "1234567" gives state "12".
            lModel.CountyCode = Mid(CType(lRecordset.Fields.Item("IbgeCode").Value, String), 1, 7)
            lModel.StateCode = Mid(lModel.CountyCode, 1, 2)
            lModel.CountyName = CType(lRecordset.Fields.Item("Name").Value, String)
        Else
            ' A missing county is an error rather than an empty model, which also makes
            ' IssuerController.GetIssuer fail for an issuer whose city has no match.
            Throw New Exception("Município-IBGE não encontrado para CT-e.")
        End If

        Return lModel
    End Function

    Public Shared Function GetCities() As DataTable
        Dim lQuery As String = Controllers.QueryController.GetQuery("IBGECountyController.GetCities.R")
        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQuery)
        Return New RecordsetConverterHelper(lRecordset).GetDataTable()
    End Function

    Public Shared Function GetStates() As DataTable
        Dim lQuery As String = Controllers.QueryController.GetQuery("IBGECountyController.GetStates.R")
        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQuery)
        Return New RecordsetConverterHelper(lRecordset).GetDataTable()
    End Function

End Class
End Namespace
