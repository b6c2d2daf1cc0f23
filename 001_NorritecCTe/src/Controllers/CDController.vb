' Finds the X509 certificate used for signing, checks that this installation and SAP user may use
' it, lists certificates for the settings screen, and encrypts or decrypts values with one shared
' PasswordHelper. GetCertificate tries the database record first through GetCertificateModel. It
' falls back to the Windows CurrentUser "MY" store only when no record exists. Each database
' method opens its own DirectAccessController session and closes it in Finally. The exception is
' SetCertificateAuthorizationInfo, which reuses its caller's open session. Authorization rows are
' read by serial number and then filtered in memory to the given user name.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports ToSleepFramework
Imports ToSleepFramework.Interfaces
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Controllers

    Public Class CDController

        ''' <summary>
        ''' The foreground window handle becomes the owner of the certificate selection dialog, so
        ''' the dialog opens over the active window.
        ''' </summary>
        Private Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr

        ''' <summary>
        ''' GetPH creates this on first use, and all four crypt methods share it.
        ''' </summary>
        Private Shared _PH As PasswordHelper

#Region " Certificados Digitais "

        ''' <summary>
        ''' A database record wins over the Windows store. If GetCertificateModel throws (wrong
        ''' installation or unauthorized user), the lookup stops there and does not fall through to
        ''' Windows.
        ''' </summary>
        Public Shared Function GetCertificate(SerialNumber As String) As X509Certificate2
            Dim Cert As X509Certificate2 = CDController.GetCertificateByDB(SerialNumber)
            If Cert Is Nothing Then Cert = CDController.GetCertificateByWindows(SerialNumber)
            Return Cert
        End Function

        ''' <summary>
        ''' Returns Nothing only when no record exists for the serial. Installation and user
        ''' failures throw from GetCertificateModel instead.
        ''' </summary>
        Private Shared Function GetCertificateByDB(SerialNumber As String) As X509Certificate2
            Dim CDM As CDModel = CDController.GetCertificateModel(SerialNumber)
            If CDM IsNot Nothing Then
                Return CDM.CD
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' This public overload forces interactive selection: passing a Nothing serial with
        ''' EnforceSearch True opens the picker dialog.
        ''' </summary>
        Public Shared Function GetCertificateByWindows() As X509Certificate2
            Return CDController.GetCertificateByWindows(Nothing, True)
        End Function

        ''' <summary>
        ''' Pesquisa na máquina do usuário o certificado 
        ''' </summary>
        Private Shared Function GetCertificateByWindows(SerialNumber As String, Optional EnforceSearch As Boolean = False) As X509Certificate2
            ' Candidates are narrowed in two passes. The first keeps certificates that are valid
            ' at DateTime.Now, where validOnly True also requires a valid chain. The second keeps
            ' those whose key usage includes DigitalSignature. A non-empty serial takes the first
            ' match. An empty serial either shows a picker (EnforceSearch) or throws, asking for
            ' the serial to be set in the settings.
            Try
                Dim Cert As New X509Certificate2()

                Dim store As New X509Store("MY", StoreLocation.CurrentUser)
                store.Open(OpenFlags.ReadOnly)
                Dim coll As X509Certificate2Collection = store.Certificates()

                Dim Q1 = coll.Find(X509FindType.FindByTimeValid, DateTime.Now, True)
                Dim Q2 = Q1.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.DigitalSignature, True)

                If String.IsNullOrEmpty(SerialNumber) Then
                    If EnforceSearch Then
                        ' SelectFromCollection returns an empty collection when the user cancels,
                        ' and the check below turns that into an exception.
                        Dim Q3 As X509Certificate2Collection = X509Certificate2UI.SelectFromCollection(Q2, "Certificados Digitais", "Selecione o Certificado Digital, por favor.", X509SelectionFlag.SingleSelection, CDController.GetForegroundWindow())
                        If Q3.Count = 0 Then
                            store.Close()
                            Cert.Reset()
                            Throw New Exception("Nenhum certificado digital válido foi selecionado.")
                        End If
                        Cert = Q3.Item(0)
                        store.Close()
                    Else
                        Throw New Exception("Informar o número de série do certificado digital nas configurações.")
                    End If
                Else
                    ' This searches only the already filtered set, so a certificate with this
                    ' serial that is expired or cannot sign is reported as not found.
                    Dim Q3 As X509Certificate2Collection = Q2.Find(X509FindType.FindBySerialNumber, SerialNumber, True)
                    If Q3.Count = 0 Then
                        store.Close()
                        Cert.Reset()
                        Throw New Exception(String.Format("Nenhum certificado digital válido foi encontrado com número de série: {0}.", SerialNumber))
                    End If
                    Cert = Q3.Item(0)
                    store.Close()
                End If

                Return Cert
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads certificate records by serial number with a parameterized query and ten times the
        ''' default timeout. When a record exists, it must carry this installation's id and the SAP
        ''' user must hold an authorization, or the method throws. With no record it returns
        ''' Nothing, so GetCertificate can try the Windows store.
        ''' </summary>
        Public Shared Function GetCertificateModel(SerialNumber As String) As CDModel
            Dim sa As ISessionAccess
            Try
                sa = DirectAccessController.GetSessionAccess()
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                P.CommandAccessTimeout = P.CommandAccessTimeout * 10
                P.CommandText = QueryController.GetQuery("Controllers.CDController.GetCertificateModel.R")
                P.Add(New Predicate.PredicateParameter("SN", SerialNumber))
                Dim CDList As List(Of CDModel) = sa.GetList(Of CDModel)(P)

                If CDList.Count > 0 Then
                    Dim InsId As String = CDController.GetInstallationId()
                    Dim oC As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
                    Dim CD As CDModel = CDList(0)
                    ' VB string comparison treats Nothing as an empty string. So a Nothing from
                    ' GetInstallationId matches a stored id that is Nothing or empty, and rejects
                    ' any other.
                    If CD.InstallationId <> InsId Then
                        Throw New Exception("Redigite a senha do certificado digital por segurança nas configurações. A instalação atual é diferente do momento do cadastro do certificado.")
                    End If
                    If Not CDController.IsAuthorazed(SerialNumber, oC.UserName) Then
                        Throw New Exception(String.Format("Usuário não autorizado a utilizar o certificado {0}. Peça autorização a um super-usuário.", SerialNumber))
                    End If
                    Return CD
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Function

        ''' <summary>
        ''' Builds the settings grid. It reads all certificate records and keeps those saved on the
        ''' given installation. A row is added only when the current user has an authorization, and
        ''' that check also fills the two user columns. When nothing matches, the table comes back
        ''' with its five columns and no rows.
        ''' </summary>
        Public Shared Function GetCertificates(CurrentUserName As String, InstallationId As String) As DataTable
            Dim sa As ISessionAccess
            Try
                Dim Q As DataTable = New DataTable()
                Q.Columns.Add("Nº de Série", GetType(String))
                Q.Columns.Add("Apelido", GetType(String))
                Q.Columns.Add("Nº da instalação SAP", GetType(String))
                Q.Columns.Add("Usuário autorizado", GetType(String))
                Q.Columns.Add("Usuário autorizador", GetType(String))

                sa = DirectAccessController.GetSessionAccess()
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                P.CommandAccessTimeout = P.CommandAccessTimeout * 10
                P.CommandText = QueryController.GetQuery("Controllers.CDController.GetCertificates.R")
                Dim CDs As List(Of CDModel) = sa.GetList(Of CDModel)(P)
                Dim CDFiltered = From CD As CDModel In CDs Where CD.InstallationId = InstallationId
                If CDFiltered.Count > 0 Then
                    For Each CD As CDModel In CDFiltered
                        Dim R As DataRow = Q.NewRow()
                        R.Item("Nº de Série") = CD.SerialNumber
                        R.Item("Apelido") = CD.Alias
                        R.Item("Nº da instalação SAP") = CD.InstallationId
                        ' The open session is passed along, so every per-certificate authorization
                        ' lookup reuses this one connection.
                        If CDController.SetCertificateAuthorizationInfo(CD.SerialNumber, CurrentUserName, R, sa) Then
                            Q.Rows.Add(R)
                        End If
                    Next
                End If

                Return Q
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Function

        ''' <summary>
        ''' Returns the first authorization row for the serial whose AuthorizedUser equals the user
        ''' name exactly, or Nothing. It uses the same query key as SetCertificateAuthorizationInfo.
        ''' </summary>
        Public Shared Function GetCertificateAuthorizationInfo(SerialNumber As String, CurrentUserName As String) As CDAuthorizationModel
            Dim sa As ISessionAccess
            Try
                sa = DirectAccessController.GetSessionAccess()
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                P.CommandAccessTimeout = P.CommandAccessTimeout * 10
                P.CommandText = QueryController.GetQuery("Controllers.CDController.SetCertificateAuthorizationInfo.R")
                P.Add(New Predicate.PredicateParameter("SN", SerialNumber))
                Dim CDAs As List(Of CDAuthorizationModel) = sa.GetList(Of CDAuthorizationModel)(P)
                Dim CDAFiltered = From CDA As CDAuthorizationModel In CDAs Where CDA.AuthorizedUser = CurrentUserName
                If CDAFiltered.Count > 0 Then
                    Return CDAFiltered(0)
                End If
                Return Nothing
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Function

        ''' <summary>
        ''' True exactly when GetCertificateAuthorizationInfo finds a row; that call opens and
        ''' closes its own session.
        ''' </summary>
        Public Shared Function IsAuthorazed(SerialNumber As String, CurrentUserName As String) As Boolean
            Dim CDI As CDAuthorizationModel = CDController.GetCertificateAuthorizationInfo(SerialNumber, CurrentUserName)
            If CDI IsNot Nothing Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Expects sa to be open already and neither opens nor closes it. When the user has no
        ''' authorization it returns False and leaves the row unchanged, and GetCertificates then
        ''' drops that row.
        ''' </summary>
        Private Shared Function SetCertificateAuthorizationInfo(SerialNumber As String, CurrentUserName As String, ByRef r As DataRow, ByRef sa As ISessionAccess) As Boolean
            Dim P As New Predicate
            P.CommandType = CommandType.Text
            P.CommandAccessTimeout = P.CommandAccessTimeout * 10
            P.CommandText = QueryController.GetQuery("Controllers.CDController.SetCertificateAuthorizationInfo.R")
            P.Add(New Predicate.PredicateParameter("SN", SerialNumber))
            Dim CDAs As List(Of CDAuthorizationModel) = sa.GetList(Of CDAuthorizationModel)(P)
            Dim CDAFiltered = From CDA As CDAuthorizationModel In CDAs Where CDA.AuthorizedUser = CurrentUserName
            If CDAFiltered.Count > 0 Then
                r.Item("Usuário autorizado") = CDAFiltered(0).AuthorizedUser
                r.Item("Usuário autorizador") = CDAFiltered(0).UserAuthorizer
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The CanSave check runs before any session is opened, so only users who pass it reach the
        ''' delete. AutoCommit is set before Open, unlike in the read-only methods.
        ''' </summary>
        Public Shared Sub ClearAuthorizations(SerialNumber As String, SAPUserName As String)
            Dim sa As ISessionAccess
            Try
                If Not CDController.CanSave(SAPUserName) Then
                    Throw New Exception("Somente super usuários poderão atualizar informações de certificados digitais.")
                End If
                sa = DirectAccessController.GetSessionAccess()
                sa.AutoCommit = True
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                ' The serial is written into the delete text by String.Format, with single quotes
                ' doubled and Nothing taken as empty. The reads, by contrast, pass it as a
                ' parameter.
                P.CommandText = String.Format(QueryController.GetQuery("Controllers.CDController.ClearAuthorizations.D"), If(SerialNumber, String.Empty).Replace("'", "''"))
                sa.Delete(P)
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Sub

        ''' <summary>
        ''' True only when the query returns exactly "Y"; no row or NULL gives False.
        ''' </summary>
        Public Shared Function CanSave(SAPUserName As String) As Boolean
            Dim sa As ISessionAccess
            Try
                sa = DirectAccessController.GetSessionAccess()
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                P.CommandAccessTimeout = P.CommandAccessTimeout * 10
                P.CommandText = QueryController.GetQuery("Controllers.CDController.CanSave.R")
                P.Add(New Predicate.PredicateParameter("UC", SAPUserName))
                Dim Value As Object = sa.GetValue(P)
                If Value IsNot Nothing AndAlso Value IsNot DBNull.Value Then
                    Return Value = "Y"
                End If
                Return False
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Function

        ''' <summary>
        ''' Runs the same check as CanSave, so both names lead to one query.
        ''' </summary>
        Public Shared Function IsSuperUser(SAPUserName As String) As Boolean
            Return CanSave(SAPUserName)
        End Function

        ''' <summary>
        ''' Returns Nothing when the query gives no row or NULL. GetCertificateModel compares this
        ''' value against stored installation ids.
        ''' </summary>
        Public Shared Function GetInstallationId() As String
            Dim sa As ISessionAccess
            Try
                sa = DirectAccessController.GetSessionAccess()
                sa.Open()

                Dim P As New Predicate
                P.CommandType = CommandType.Text
                P.CommandAccessTimeout = P.CommandAccessTimeout * 10
                P.CommandText = QueryController.GetQuery("Controllers.CDController.GetInstallationId.R")
                Dim Value As Object = sa.GetValue(P)
                If Value IsNot Nothing AndAlso Value IsNot DBNull.Value Then
                    Return CStr(Value)
                End If
                Return Nothing
            Catch ex As Exception
                Throw ex
            Finally
                If sa IsNot Nothing Then sa.Close()
            End Try
        End Function

#End Region

#Region " Criptografia "

        ''' <summary>
        ''' Appends "|" and the current local time as yyyyMMddHHmmss before encrypting, so the same
        ''' input encrypted in different seconds gives different plaintext. For example, "abc"
        ''' becomes "abc|" followed by 14 digits. DeCryptWithDate reverses this.
        ''' </summary>
        Public Shared Function CryptWithDate(Value As String) As String
            Dim Str As String = String.Format("{0}|{1}", Value, DateAndTime.Now.ToString("yyyyMMddHHmmss"))
            Dim PH As PasswordHelper = CDController.GetPH()
            Return PH.Crypt(Str)
        End Function

        ''' <summary>
        ''' No timestamp is added, so decrypt these values with DeCryptRawValue. DeCryptWithDate
        ''' would cut such a value at its last "|".
        ''' </summary>
        Public Shared Function CryptRawValue(Value As String) As String
            Dim PH As PasswordHelper = CDController.GetPH()
            Return PH.Crypt(Value)
        End Function

        Public Shared Function DeCryptWithDate(Value As String) As String
            Dim PH As PasswordHelper = CDController.GetPH()
            ' Everything after the last "|" is dropped, which removes the timestamp. A value that
            ' itself contained "|" keeps its pipes.
            Dim Str As String = PH.DeCrypt(Value)
            ' With no "|" the whole decrypted text is returned unchanged.
            Dim Pos As Integer = Str.LastIndexOf("|"c)
            If Pos < 0 Then Return Str
            Return Str.Substring(0, Pos)
        End Function

        Public Shared Function DeCryptRawValue(Value As String) As String
            Dim PH As PasswordHelper = CDController.GetPH()
            Return PH.DeCrypt(Value)
        End Function

        ''' <summary>
        ''' Built once with key type PassBD on first use, then returned to every later caller.
        ''' </summary>
        Private Shared Function GetPH() As PasswordHelper
            If _PH Is Nothing Then _PH = New PasswordHelper(PasswordHelper.enKeyType.PassBD)
            Return _PH
        End Function

#End Region

    End Class

End Namespace
