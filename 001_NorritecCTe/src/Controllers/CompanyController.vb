' Reads company and branch settings through SAPbobsCOM Recordset queries on the company from
' ApplicationAdapter.GetCompany. UsesMultiBranch works out the branch mode from two queries, and
' GetCNPJs picks its query from that result. GetCompanies uses SubMain.IsMultiBranch instead.
' Query text comes from QueryController by key, and list results become DataTables through
' RecordsetConverterHelper.
Namespace Controllers

    Public Class CompanyController

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Works in two steps. The first query, formatted with the company database name, must
        ''' return Qtd above zero. Only then does the second query run, and its MltpBrnchs field
        ''' must be "Y". For example, Qtd 0 returns False without running the second query, and Qtd
        ''' 1 with MltpBrnchs "N" also returns False. No row at either step gives False.
        ''' </summary>
        Public Shared Function UsesMultiBranch() As Boolean
            Try
                Dim Q As String
                Dim RS As SAPbobsCOM.Recordset
                Dim Qtd As Integer
                Dim MltpBrnchs As String
                Dim Retval As Boolean = False

                Dim oC As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany

                Q = String.Format(QueryController.GetQuery("CompanyController.UsesMultiBranch.R"), oC.CompanyDB)
                ' One Recordset serves both queries, and each DoQuery replaces the previous
                ' result.
                RS = oC.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                RS.DoQuery(Q)
                If Not RS.EoF Then
                    Qtd = RS.Fields.Item("Qtd").Value
                    If Qtd > 0 Then Retval = True
                End If

                If Retval Then
                    Q = QueryController.GetQuery("CompanyController.UsesMultiBranch.R2")
                    RS.DoQuery(Q)
                    If Not RS.EoF Then
                        MltpBrnchs = RS.Fields.Item("MltpBrnchs").Value
                        If MltpBrnchs = "Y" Then Return True
                    End If
                End If

                Return False
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Shared Function GetCompanies() As DataTable
            Try
                Dim Q As String
                Dim RS As SAPbobsCOM.Recordset

                Dim oC As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim User As String = oC.UserName

                ' In branch mode the SAP user name is inserted into the query, so the list depends
                ' on who is logged in. Otherwise a fixed query is used.
                If SubMain.IsMultiBranch Then
                    Q = String.Format(QueryController.GetQuery("CompanyController.GetCompanies.R"), User)
                Else
                    Q = QueryController.GetQuery("CompanyController.GetCompanies.R2")
                End If

                RS = oC.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                RS.DoQuery(Q)
                Return New Helpers.RecordsetConverterHelper(RS).GetDataTable()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Shared Function GetCNPJs() As DataTable
            Try
                Dim Q As String
                Dim RS As SAPbobsCOM.Recordset

                Dim oC As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim User As String = oC.UserName

                ' UsesMultiBranch runs on every call, which adds up to two queries before the list
                ' query.
                If CompanyController.UsesMultiBranch Then
                    Q = QueryController.GetQuery("CompanyController.GetCNPJs.R")
                Else
                    Q = QueryController.GetQuery("CompanyController.GetCNPJs.R2")
                End If

                RS = oC.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                RS.DoQuery(Q)
                Return New Helpers.RecordsetConverterHelper(RS).GetDataTable()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Namespace
