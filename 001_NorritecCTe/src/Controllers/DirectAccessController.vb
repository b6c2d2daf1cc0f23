' Runs SQL directly against the company database of the current SAP Business One session and
' returns tables, scalars or typed lists. Each public query method gets a fresh session from
' GetSessionAccess, which picks a HANA or SQL Server access object by the company's server type.
' That method builds the connection string from the company's server, database and the credentials
' held in row key 1 of a user table. The session is opened, used for a single fill, scalar or list
' call, and closed in a Finally block, so no connection outlives a call. Failures are rethrown
' with a message pointing to the add-on's connection settings plus the original message.
Imports ToSleepFramework
Imports ToSleepFramework.ADOSupport
Imports ToSleepFramework.Interfaces
Imports B1.Forms.Adapters
Imports Norritec.CTe.Helpers
Namespace Controllers
Public Class DirectAccessController
    ''' <summary>
    ''' Shared HANA host:port cache, filled on the first qualifying GetStrConnHana call and reused
    ''' for the rest of the process, so later changes to the server or the port setting are not
    ''' seen.
    ''' </summary>
    Private Shared _ServerHana As String = Nothing

    ''' <summary>
    ''' Private constructor; every member is Shared, so the class is never instantiated.
    ''' </summary>
    Private Sub New
    End Sub

    ''' <summary>
    ''' Every exception, including missing credentials from GetDBUserName or GetDBPassword, is
    ''' wrapped here. When called from the query methods below, the wrapped message gets wrapped
    ''' again, so the settings hint appears twice.
    ''' </summary>
    Public Shared Function GetSessionAccess() As ISessionAccess
        Try
            Dim Company As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
            If Company.DbServerType = SAPbobsCOM.BoDataServerTypes.dst_HANADB Then
                Return New HanaSessionAccess(GetStrConnHana)
            Else
                Return New SqlClientSessionAccess(GetStrConn)
            End If
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server connection string for the company's server and database.
    ''' </summary>
    Private Shared Function GetStrConn() As String
        Dim Company As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        ' With trusted login, Windows credentials are used and the user table is never read, so a
        ' missing settings row cannot fail this branch.
        If Company.UseTrusted Then
            Return String.Format("Server={0};Database={1};Trusted_Connection=True;Current Language=English", _
                                 Company.Server, Company.CompanyDB)
        Else
            ' Otherwise the user name falls back to the company's DbUserName when the settings row
            ' is absent, but the password has no fallback and throws.
            Return String.Format("Server={0};Database={1};User ID={2};Password={3};Trusted_Connection=False;Current Language=English", _
                                 Company.Server, Company.CompanyDB, GetDBUserName(Company.DbUserName), GetDBPassword)
        End If
    End Function

    ''' <summary>
    ''' Builds the HANA connection string, with the company database passed as CURRENTSCHEMA.
    ''' </summary>
    Private Shared Function GetStrConnHana() As String
        Dim Company As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        Dim dbServer As Integer = Company.DbServerType

        ' Only runs while the cache is empty, the numeric server type is 9 and Server contains
        ' "@". Otherwise _ServerHana stays Nothing, and Company.Server is used unchanged on every
        ' call.
        If _ServerHana Is Nothing AndAlso dbServer = 9 AndAlso Company.Server.Contains("@") Then
            Dim strPort As String = "30015"
            ' An empty or absent "portaHANA" app setting keeps the default port.
            Dim strPortConfig = System.Configuration.ConfigurationManager.AppSettings.Get("portaHANA")

            If Not String.IsNullOrEmpty(strPortConfig) Then
                strPort = strPortConfig
            End If

            ' Takes the text after the first "@" and before its first ":". For example "A@srv:1"
            ' gives "srv", which becomes "srv:30015" with the default port.
            Dim strServer As String = Company.Server.Split("@")(1).Split(":")(0)
            _ServerHana = String.Format("{0}:{1}", strServer, strPort)
        End If

        ' Falls back to the raw Company.Server when no cached host was built.
        Dim strServerHana As String = If(_ServerHana, Company.Server)
        Return String.Format("Server={0};UserID={1};Password={2};CURRENTSCHEMA={3}", _
                                strServerHana, _
                                GetDBUserName(Company.DbUserName), _
                                GetDBPassword(), _
                                Company.CompanyDB)
    End Function

    Public Shared Function GetDBUserName(DBUserName As String) As String
        Dim strRetorno As String = DBUserName
        Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_VS", Nothing)
        ' Settings live in row key 1 of LORLEZA_CTE_VS. If that row is missing, the SAP DbUserName
        ' passed in is used. If the row exists but U_UserBD is empty, the method throws.
        If UserTable.GetByKey(1) Then
            strRetorno = UserTable.UserFields.Fields.Item("U_UserBD").Value
        End If
        UserTable = Nothing

        If String.IsNullOrEmpty(strRetorno) Then
            Throw New Exception("Configurações de banco de dados não definidas.")
        End If

        Return strRetorno
    End Function

    ''' <summary>
    ''' Reads the encrypted password from row key 1 of the same user table. Unlike the user name, a
    ''' missing row or an empty field always throws.
    ''' </summary>
    Public Shared Function GetDBPassword() As String
        Dim strRetorno As String = String.Empty
        Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_VS", Nothing)
        If UserTable.GetByKey(1) Then
            strRetorno = UserTable.UserFields.Fields.Item("U_PassBD").Value
        End If
        UserTable = Nothing
        If String.IsNullOrEmpty(strRetorno) Then
            Throw New Exception("Configurações de banco de dados não definidas.")
        End If

        ' The stored value is decrypted with the PassBD key type before use.
        strRetorno = New PasswordHelper(PasswordHelper.enKeyType.PassBD).DeCrypt(strRetorno)
        ' A decrypted value of "#NULO#" is a marker for an empty password, which is returned as
        ' String.Empty instead of throwing.
        If strRetorno = "#NULO#" Then
            strRetorno = String.Empty
        End If

        Return strRetorno
    End Function

    ''' <summary>
    ''' Runs a text query and returns a new DataTable holding its result.
    ''' </summary>
    Public Shared Function GetDataTable(StrQuery As String) As DataTable
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Dim Predicate As New Predicate
            Predicate.CommandText = StrQuery
            Predicate.CommandType = CommandType.Text
            ' Long timeout for table, fill and list queries; GetValue uses 600 instead. The unit
            ' is whatever Predicate.CommandAccessTimeout expects.
            Predicate.CommandAccessTimeout = 36000
            Dim DT As New DataTable
            SessionAccess.Fill(DT, Predicate)
            Return DT
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            ' SessionAccess is Nothing only if GetSessionAccess itself failed. If Open failed,
            ' Close is still called on the created session.
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same as the string overload, but the caller's Predicate is used as given, including its
    ''' command type, parameters and timeout.
    ''' </summary>
    Public Shared Function GetDataTable(p As Predicate) As DataTable
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Dim DT As New DataTable
            SessionAccess.Fill(DT, p)
            Return DT
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Loads rows into the caller's table instead of creating one; the reference is never
    ''' reassigned, so ByRef changes nothing for the caller.
    ''' </summary>
    Public Shared Sub Fill(ByRef dt As DataTable, StrQuery As String)
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Dim Predicate As New Predicate
            Predicate.CommandText = StrQuery
            Predicate.CommandType = CommandType.Text
            Predicate.CommandAccessTimeout = 36000
            SessionAccess.Fill(dt, Predicate)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Predicate overload of Fill; command settings come entirely from the caller.
    ''' </summary>
    Public Shared Sub Fill(ByRef dt As DataTable, p As Predicate)
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            SessionAccess.Fill(dt, p)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the single value produced by SessionAccess.GetValue for a text query, with the
    ''' shorter 600 timeout.
    ''' </summary>
    Public Shared Function GetValue(StrQuery As String) As Object
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Dim Predicate As New Predicate
            Predicate.CommandText = StrQuery
            Predicate.CommandType = CommandType.Text
            Predicate.CommandAccessTimeout = 600
            Return SessionAccess.GetValue(Predicate)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Scalar query using the caller's Predicate unchanged.
    ''' </summary>
    Public Shared Function GetValue(p As Predicate) As Object
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Return SessionAccess.GetValue(p)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Maps the query result to a List(Of T) through SessionAccess.GetList, with the long timeout.
    ''' </summary>
    Public Shared Function GetList(Of T)(StrQuery As String) As List(Of T)
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Dim Predicate As New Predicate
            Predicate.CommandText = StrQuery
            Predicate.CommandType = CommandType.Text
            Predicate.CommandAccessTimeout = 36000
            Return SessionAccess.GetList(Of T)(Predicate)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Typed list query using the caller's Predicate unchanged.
    ''' </summary>
    Public Shared Function GetList(Of T)(p As Predicate) As List(Of T)
        Dim SessionAccess As ISessionAccess = Nothing
        Try
            SessionAccess = GetSessionAccess()
            SessionAccess.Open()
            Return SessionAccess.GetList(Of T)(p)
        Catch ex As Exception
            Dim msg = String.Format("Rever as configurações de banco de dados do add-on em: {0} => Configurações => Conexão com o banco de dados. Erro: {1}", My.Resources.AddonName, ex.Message)
            Throw New Exception(msg)
        Finally
            If Not SessionAccess Is Nothing Then
                SessionAccess.Close()
            End If
        End Try
    End Function


End Class
End Namespace
