Namespace Controllers
    Public Class LicenseServerController

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Sends one request covering every dictionary entry and every add-on, then turns each
        ''' usable response line into a License. Each dictionary value is passed to
        ''' BranchController.GetBPLId and written into the rows. The method throws when nothing
        ''' comes back, and every exception reaches the caller.
        ''' </summary>
        Public Shared Function GetLicense(keys As Dictionary(Of List(Of Helpers.PasswordHelper.enKeyType), String)) As List(Of Models.License.License)
            Dim licenses = New List(Of Models.License.License)()

            Dim urlRequest = My.MySettings.Default.UrlGetLicense

            Try
                Dim keyValuesInfoCompany = String.Empty
                Dim keyValuesInfoAddOn = String.Empty

                For Each value In keys
                    Dim BPLId = BranchController.GetBPLId(value.Value, False)
                    For Each addon In value.Key
                        ' Each add-on of each entry adds one line: BPLId TAB value TAB the
                        ' add-on's integer value, ending in CR. For example, two entries with two
                        ' add-ons each give four lines.
                        keyValuesInfoCompany &= $"{BPLId}{vbTab}{value.Value}{vbTab}{CType(addon, Integer)}{vbCr}"
                    Next
                Next

                Dim UserName As String = ""
                Dim UserMail As String = ""
                Dim UserMobile As String = ""


                Dim Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()

                Dim UserId = UserTableController.GetUserId(Company, Company.UserName)

                Dim User As SAPbobsCOM.Users = Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUsers)
                If User.GetByKey(UserId) Then
                    ' Tabs and carriage returns are stripped because they separate fields and
                    ' lines in the payload; left in, they would shift columns or split a row.
                    UserName = User.UserName.Replace(vbTab, "").Replace(vbCr, "")
                    UserMail = User.eMail.Replace(vbTab, "").Replace(vbCr, "")
                    UserMobile = User.MobilePhoneNumber.Replace(vbTab, "").Replace(vbCr, "")
                End If

                ' The header line of versions and user data comes first, followed by the company
                ' lines. keyValuesInfoAddOn is still empty here, so interpolating it adds nothing.
                keyValuesInfoAddOn = $"{Company.Version}{vbTab}{My.Application.Info.Version.ToString()}{vbTab}{Company.UserName}{vbTab}{UserName}{vbTab}{UserMail}{vbTab}{UserMobile}{vbCr}{keyValuesInfoAddOn}{keyValuesInfoCompany}"


                ' The whole payload is encrypted with the Ativador key type and sent in the
                ' "packIn" header of a GET. The same helper later decrypts the reply.
                Dim FunctionPasswordHelper = New Helpers.PasswordHelper(Helpers.PasswordHelper.enKeyType.Ativador)
                Dim sParameter = FunctionPasswordHelper.Crypt(keyValuesInfoAddOn)

                Dim restClient = New RestSharp.RestClient()
                Dim restRequest = New RestSharp.RestRequest() With {
                    .Method = RestSharp.Method.GET
                }
                restRequest.AddHeader("packIn", sParameter)

                Dim uri = New Uri(urlRequest)
                restClient.BaseUrl = uri

                Dim response = restClient.Execute(restRequest)

                Dim Content = response.Content
                If Not String.IsNullOrEmpty(Content) Then
                    ' A server error starts with "EX|" at position 1, or at position 2 when a
                    ' leading character such as a quote comes first. It is raised as an exception
                    ' carrying the text from position 4 onward.
                    If Mid(Content, 1, 3) = "EX|" OrElse Mid(Content, 2, 3) = "EX|" Then
                        Dim MsgError = $"Resposta do servidor: {Mid(Content, 4)}"
                        Throw New Exception(MsgError)
                    End If

                    ' Double quotes are stripped before decrypting, since the reply may arrive
                    ' wrapped in quotes.
                    Content = FunctionPasswordHelper.DeCrypt(Content.Replace("""", ""))

                    Dim contentSplit = Content.Split(vbCr)
                    For Each contentValue In contentSplit
                        Dim contentValues = contentValue.Split(vbTab)
                        ' Lines with fewer than four tab fields are skipped, which includes the
                        ' empty piece after a trailing CR. Only field 2 (key type) and field 3
                        ' (key) are used.
                        If contentValues.Length < 4 Then Continue For

                        ' CType converts the text of field 2 to the enum through its numeric
                        ' value; non-numeric text throws and reaches the caller.
                        Dim license = New Models.License.License With {
                            .KeyType = CType(contentValues(2), Helpers.PasswordHelper.enKeyType),
                            .Key = contentValues(3)
                        }

                        licenses.Add(license)
                    Next
                End If

                If licenses.Count = 0 Then
                    Throw New Exception("Chave não encontrada. Veja a situação do contrato com o fornecedor do software.")
                End If

                Return licenses
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Tries the add-ons one by one, sending a separate request for each, and stops at the
        ''' first that returns a key. KeyType is taken from the requested add-on, not from the
        ''' reply. An empty AddOns list skips the loop and returns a License with no key and no
        ''' exception.
        ''' </summary>
        Public Shared Function GetLicense(BPLId As Integer, CNPJ As String, AddOns As List(Of Helpers.PasswordHelper.enKeyType)) As Models.License.License
            Dim license = New Models.License.License()

            Dim urlRequest = My.MySettings.Default.UrlGetLicense

            Try
                Dim currentCount As Integer = 0

                For Each addOn In AddOns
                    currentCount += 1

                    ' The round trip through CStr and Integer.Parse yields the same integer as
                    ' CType(addOn, Integer).
                    Dim keyValues = $"{BPLId}{vbTab}{CNPJ}{vbTab}{Integer.Parse(CStr(CType(addOn, Integer)))}{vbCr}"

                    Dim UserName As String = ""
                    Dim UserMail As String = ""
                    Dim UserMobile As String = ""

                    Dim Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()

                    Dim UserId = UserTableController.GetUserId(Company, Company.UserName)

                    Dim User As SAPbobsCOM.Users = Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUsers)
                    If User.GetByKey(UserId) Then
                        UserName = User.UserName.Replace(vbTab, "").Replace(vbCr, "")
                        UserMail = User.eMail.Replace(vbTab, "").Replace(vbCr, "")
                        UserMobile = User.MobilePhoneNumber.Replace(vbTab, "").Replace(vbCr, "")
                    End If

                    keyValues = $"{Company.Version}{vbTab}{My.Application.Info.Version.ToString()}{vbTab}{Company.UserName}{vbTab}{UserName}{vbTab}{UserMail}{vbTab}{UserMobile}{vbCr}{keyValues}"


                    Dim FunctionPasswordHelper = New Helpers.PasswordHelper(Helpers.PasswordHelper.enKeyType.Ativador)
                    Dim sParameter = FunctionPasswordHelper.Crypt(keyValues)

                    Dim restClient = New RestSharp.RestClient()
                    Dim restRequest = New RestSharp.RestRequest() With {
                        .Method = RestSharp.Method.GET
                    }
                    restRequest.AddHeader("packIn", sParameter)

                    Dim uri = New Uri(urlRequest)
                    restClient.BaseUrl = uri

                    Dim response = restClient.Execute(restRequest)

                    Dim Content = response.Content
                    If Not String.IsNullOrEmpty(Content) Then
                        If Mid(Content, 1, 3) = "EX|" OrElse Mid(Content, 2, 3) = "EX|" Then
                            Dim MsgError = $"Resposta do servidor: {Mid(Content, 4)}"
                            Throw New Exception(MsgError)
                        End If

                        Content = FunctionPasswordHelper.DeCrypt(Content.Replace("""", ""))

                        Dim contentSplit = Content.Split(vbCr)
                        For Each contentValue In contentSplit
                            Dim contentValues = contentValue.Split(vbTab)
                            If contentValues.Length < 4 Then Continue For

                            ' An add-on whose value is 0 throws when it is last in the list and
                            ' its reply has a usable line. Earlier in the list it is accepted like
                            ' any other.
                            If CInt(CType(addOn, Integer)) = 0 AndAlso currentCount = AddOns.Count Then
                                Throw New Exception("Add-on não identificado para renovação de licença.")
                            End If

                            ' Only the first usable line of the reply is taken, after which the
                            ' inner loop exits.
                            license.KeyType = addOn
                            license.Key = contentValues(3)

                            Exit For
                        Next
                    End If

                    ' Example with three add-ons: if the first reply gives no key, currentCount is
                    ' 1 < 3, so the loop continues. If the second gives a key, the loop exits and
                    ' the License is returned. If none gives a key, the third pass throws.
                    If String.IsNullOrEmpty(license.Key) AndAlso currentCount < AddOns.Count Then
                        Continue For
                    ElseIf String.IsNullOrEmpty(license.Key) AndAlso currentCount = AddOns.Count Then
                        Throw New Exception("Chave não encontrada. Veja a situação do contrato com o fornecedor do software.")
                    ElseIf Not String.IsNullOrEmpty(license.Key) AndAlso currentCount <= AddOns.Count Then
                        Exit For
                    End If
                Next

                Return license
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Sends the two values as the "c1" and "c2" headers of a GET to the configured URL. It
        ''' returns the response body with all double quotes removed, and any exception reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function GetActivationCode(key1 As String, key2 As String) As String
            Dim urlRequest = My.MySettings.Default.UrlGetActivationCode

            Try
                Dim restClient = New RestSharp.RestClient()
                Dim restRequest = New RestSharp.RestRequest() With {
                    .Method = RestSharp.Method.GET
                }
                restRequest.AddHeader("c1", key1)
                restRequest.AddHeader("c2", key2)

                Dim uri = New Uri(urlRequest)
                restClient.BaseUrl = uri

                Dim response = restClient.Execute(restRequest)

                Return response.Content.Replace("""", "")
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class
End Namespace
