Imports System.Net

Namespace Controllers
    Public Class ProxyController

        ''' <summary>
        ''' Returns Nothing when the proxy table is missing or the proxy query finds no row.
        ''' Otherwise it builds a WebProxy from the stored server, adding the port only when it is
        ''' greater than zero.
        ''' </summary>
        Public Shared Function GetProxy() As WebProxy
            Dim proxy As WebProxy = Nothing
            If UserTableController.TableExistsByRS("@LORLEZA_PROXY") Then
                Dim proxyModel = GetProxyModel()

                If Not proxyModel Is Nothing Then

                    If proxyModel.Port > 0 Then
                        proxy = New WebProxy(proxyModel.ServerNameOrIp, proxyModel.Port)
                    Else
                        ' WebProxy's single-string constructor treats the value as a proxy
                        ' address.
                        proxy = New WebProxy(proxyModel.ServerNameOrIp)
                    End If

                    ' Credentials are attached only when a user name is set; a user without a
                    ' password gets an empty one.
                    If Not String.IsNullOrEmpty(proxyModel.User) Then
                        Dim passWord = proxyModel.Password

                        If Not String.IsNullOrEmpty(passWord) Then
                            ' The stored password is decrypted with the PassBD key type, and the
                            ' "#NULO#" marker afterwards means an empty password.
                            passWord = (New Helpers.PasswordHelper(Helpers.PasswordHelper.enKeyType.PassBD)).DeCrypt(passWord)
                            If passWord = "#NULO#" Then passWord = String.Empty
                        End If

                        proxy.Credentials = New NetworkCredential(proxyModel.User, passWord)
                    End If
                End If
            End If

            Return proxy
        End Function

        ''' <summary>
        ''' Builds the model from the first row of the proxy query only. The Finally block releases
        ''' the recordset on every path, including the early returns.
        ''' </summary>
        Public Shared Function GetProxyModel() As Models.ProxyModel
            Dim sQuery = QueryController.GetQuery("Controllers.ProxyController.GetProxyModel.R")
            Dim Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
            Dim rs As SAPbobsCOM.Recordset = Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Try
                rs.DoQuery(sQuery)
                If Not rs.EoF Then
                    Return New Models.ProxyModel(rs)
                Else
                    Return Nothing
                End If
            Finally
                Helpers.ComObjectHelper.Release(rs)
            End Try
        End Function

    End Class
End Namespace
