' Builds the issuer model for a CT-e from the company or branch record returned by a named query,
' and resolves its IBGE county along the way.
Imports Norritec.CTe.Helpers
Imports B1.Forms.Adapters

Namespace Controllers
Public Class IssuerController
    Private Sub New()

    End Sub

    Public Shared Function GetIssuer(BPLId As Integer) As Models.IssuerModel
        Dim lIssuerModel As New Models.IssuerModel
        lIssuerModel.BPLId = BPLId
        Dim lQuery As String

        ' Multi-branch databases use the query that takes BPLId. Otherwise R2 runs without a
        ' branch filter, and BPLId only ends up in the model and in the error text.
        If SubMain.IsMultiBranch Then
            lQuery = String.Format(Controllers.QueryController.GetQuery("IssuerController.GetIssuer.R"), BPLId)
        Else
            lQuery = Controllers.QueryController.GetQuery("IssuerController.GetIssuer.R2")
        End If

        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQuery)

        If lRecordset.EoF Then
            Throw New Exception(String.Format("Informações da empresa {0} não encontrada.", BPLId))
        Else
            ' A TipoRS of "1" selects the RS column for the company name, and any other value
            ' selects RS2.
            If lRecordset.Fields.Item("TipoRS").Value = "1" Then
                lIssuerModel.RS = CType(lRecordset.Fields.Item("RS").Value, String)
            Else
                lIssuerModel.RS = CType(lRecordset.Fields.Item("RS2").Value, String)
            End If
            ' CNPJ holds the value with special characters removed, while CNPJFormatted keeps the
            ' text exactly as stored.
            lIssuerModel.CNPJ = StringHelper.RemoveSpecialChars(CType(lRecordset.Fields.Item("CNPJ").Value, String), Nothing)
            lIssuerModel.CNPJFormatted = CType(lRecordset.Fields.Item("CNPJ").Value, String)
            lIssuerModel.CPF = CType(lRecordset.Fields.Item("CPF").Value, String)
            lIssuerModel.CNAE = CType(lRecordset.Fields.Item("CNAECode").Value, String)
            lIssuerModel.RNTRC = CType(lRecordset.Fields.Item("RNTRC").Value, String)
            lIssuerModel.COTM = CType(lRecordset.Fields.Item("COTM").Value, String)
            lIssuerModel.IE = CType(lRecordset.Fields.Item("IE").Value, String)
            lIssuerModel.IEST = CType(lRecordset.Fields.Item("IEST").Value, String)
            lIssuerModel.IM = CType(lRecordset.Fields.Item("IM").Value, String)
            lIssuerModel.Street = CType(lRecordset.Fields.Item("Logradouro").Value, String)
            lIssuerModel.Number = CType(lRecordset.Fields.Item("Numero").Value, String)
            lIssuerModel.AddressComplement = CType(lRecordset.Fields.Item("Complemento").Value, String)
            lIssuerModel.Neighborhood = CType(lRecordset.Fields.Item("Bairro").Value, String)
            lIssuerModel.CitySAP = CType(lRecordset.Fields.Item("Mun_SAP").Value, String)
            ' This throws through GetIBGECounty when no county matches the SAP city code, so an
            ' issuer is never returned without one.
            lIssuerModel.IBGECounty = IBGECountyController.GetIBGECounty(lIssuerModel.CitySAP)
            lIssuerModel.CEP = CType(lRecordset.Fields.Item("CEP").Value, String)
            ' Phone is at most 2 area-code characters followed by at most 8 phone characters after
            ' cleaning: if cleaning leaves "011" and "333344445", the result is "0133334444".
            lIssuerModel.Phone = $"{Mid(StringHelper.RemoveSpecialChars(CType(lRecordset.Fields.Item("DDD").Value, String), Nothing), 1, 2)}{Mid(StringHelper.RemoveSpecialChars(CType(lRecordset.Fields.Item("Telefone").Value, String), Nothing), 1, 8)}"
            lIssuerModel.StateSAP = CType(lRecordset.Fields.Item("UF").Value, String)
            lIssuerModel.Email = CType(lRecordset.Fields.Item("E_Mail").Value, String)
        End If

        Return lIssuerModel
    End Function
End Class
End Namespace
