Namespace Controllers
    Partial Public Class AccessKeyController

        ''' <summary>
        ''' Writes the access key and its check digit to the @LORLEZA_CTE_IDE row with this Code, so
        ''' later sends reuse them. A row that is not found, or a failed update, throws.
        ''' </summary>
        Public Shared Sub SaveAccessKeyOnLORLEZA_CTE_IDE(Code As String, chCTe As String, cDV As String)
            Dim ide As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_IDE", Nothing)
            If Not ide.GetByKey(Code) Then
                Throw New Exception(String.Format("Registro {0} não encontrado em @LORLEZA_CTE_IDE.", Code))
            End If
            ide.UserFields.Fields.Item("U_chCte").Value = chCTe
            ide.UserFields.Fields.Item("U_cDV").Value = cDV
            If ide.Update() <> 0 Then
                Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany().GetLastErrorDescription())
            End If
        End Sub

    End Class
End Namespace
