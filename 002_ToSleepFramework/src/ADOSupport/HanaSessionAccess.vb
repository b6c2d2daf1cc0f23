' Opens data sessions against SAP HANA through its ADO.NET provider, which is loaded at run time
' from a DLL path, so every provider object is held as Object and its members are bound late. Each
' session keeps two connections built from the same string: a writer that carries inserts, updates
' and deletes inside a transaction, and a reader for queries. Callers call Open, run commands,
' then Commit or Rollback, and finally Close. Each command first rewrites its SQL text from "@"
' parameter markers and a few other function names into HANA syntax. It can also generate INSERT,
' UPDATE, DELETE and key-lookup SQL from a predicate's column list.
Namespace ADOSupport

''' <summary>
''' HANA
''' </summary>
Public Class HanaSessionAccess
    Implements Interfaces.ISessionAccess

    ''' <summary>
    ''' Used only by Open, Close, BeginTransaction and ExecuteCommand; queries never run on it.
    ''' </summary>
    Private _writerConn As Object
    ''' <summary>
    ''' Replaced after every Commit or Rollback, so while AutoCommit is False and the writer is open
    ''' there is always a live transaction here.
    ''' </summary>
    Private _writerTransaction As Object
    ''' <summary>
    ''' Opened on first use by GetDataReader or GetValue, not by Open, and closed only by Close.
    ''' </summary>
    Private _readerConn As Object

    ''' <summary>
    ''' Read each time a transaction begins, so a change takes effect at the next Open, Commit or
    ''' Rollback.
    ''' </summary>
    Private _isoCRUD As Data.IsolationLevel = Data.IsolationLevel.RepeatableRead
    ''' <summary>
    ''' Checked per call by Commit, Rollback and ExecuteCommand rather than fixed at Open.
    ''' </summary>
    Private _autoCommit As Boolean = False

    Private _state As Interfaces.StateSessionAccess
    Private _lastError As String = String.Empty

#Region " CONSTRUTOR "

    ''' <summary>
    ''' Creates both connections unopened; the session stays in the Close state until Open succeeds.
    ''' </summary>
    Sub New(ByVal strConn As String)
        'Conexão  de Leitura / Escrita
        _writerConn = GeConnection(strConn)
        _readerConn = GeConnection(strConn)
        _state = Interfaces.StateSessionAccess.Close
    End Sub

#End Region

#Region " ACESSO A CONEXAO e COMMAND "

    Private Sub OpenConnection(ByRef c As Object)

        ' Opens only a closed connection, so calling it again on an open one does nothing.
        If c.State = Data.ConnectionState.Closed Then
            c.Open()
        End If

    End Sub

    Private Sub CloseConnection(ByRef c As Object)

        If Not c.State = Data.ConnectionState.Closed Then
            c.Close()
        End If
 
    End Sub

    ''' <summary>
    ''' Like the other two factories, this passes its arguments to whichever provider constructor
    ''' matches them.
    ''' </summary>
    Public Shared Function GeConnection(ByVal strConn As String) As Object
        Return CreateInstancy("Sap.Data.Hana.HanaConnection", strConn)
    End Function

    Public Shared Function GetDataAdapter(ByVal CommandText As String, ByVal Connection As Object) As Object
        Return CreateInstancy("Sap.Data.Hana.HanaDataAdapter", CommandText, Connection)
    End Function

    Public Shared Function GetParameter() As Object
        Return CreateInstancy("Sap.Data.Hana.HanaParameter")
    End Function

    ''' <summary>
    ''' Looks for the provider DLL in three places, in order: under the folder named by the
    ''' HDBADONET environment variable, then the default client install folder for the process
    ''' bitness, then an HDBADONET\x64 or \x86 folder beside the application. Only the first two
    ''' locations are tested for existence; the third is used as is, so a missing file there makes
    ''' LoadFrom throw.
    ''' </summary>
    Private Shared Function CreateInstancy(ByVal typeName As String, ByVal ParamArray args() As Object) As Object

        Dim t As System.Reflection.Assembly
        Dim p As String

        p = String.Format("{0}\v4.5\Sap.Data.Hana.v4.5.dll", Environment.GetEnvironmentVariable("HDBADONET"))

        If Not My.Computer.FileSystem.FileExists(p) Then

            If Environment.Is64BitProcess Then
                p = "C:\Program Files\sap\hdbclient\ado.net\v4.5\Sap.Data.Hana.v4.5.dll"
            Else
                p = "C:\Program Files (x86)\SAP\hdbclient\ado.net\v4.5\Sap.Data.Hana.v4.5.dll"
            End If

            If Not My.Computer.FileSystem.FileExists(p) Then

                If Environment.Is64BitProcess Then
                    p = String.Format("{0}\HDBADONET\x64\Sap.Data.Hana.v4.5.dll", My.Application.Info.DirectoryPath)
                Else
                    p = String.Format("{0}\HDBADONET\x86\Sap.Data.Hana.v4.5.dll", My.Application.Info.DirectoryPath)
                End If

            End If

        End If

        t = System.Reflection.Assembly.LoadFrom(p)
        ' Type lookup ignores case, and args select the constructor; if the type name is not in
        ' the assembly, the result is Nothing.
        Return t.CreateInstance(typeName, True, System.Reflection.BindingFlags.Default, Nothing, args, Nothing, Nothing)

    End Function


#End Region

#Region " CONTROLE DE TRANSAÇÃO "

    ''' <summary>
    ''' Controla o nível de isolamento da transação
    ''' </summary>
    Public Property IsolationLevelCRUD() As System.Data.IsolationLevel Implements Interfaces.ISessionAccess.IsolationLevelCRUD
        Get
            Return _isoCRUD
        End Get
        Set(ByVal value As System.Data.IsolationLevel)
            _isoCRUD = value
        End Set
    End Property

    ''' <summary>
    ''' Controla se a Classe será executada em modo de autoCommit.
    ''' </summary>
    Public Property AutoCommit() As Boolean Implements Interfaces.ISessionAccess.AutoCommit
        Get
            Return _autoCommit
        End Get
        Set(ByVal value As Boolean)
            _autoCommit = value
        End Set
    End Property

    ''' <summary>
    ''' Descreve o estado da Sessão de Acesso.
    ''' </summary>
    Public ReadOnly Property State() As Interfaces.StateSessionAccess Implements Interfaces.ISessionAccess.State
        Get
            Return _state
        End Get
    End Property

    ''' <summary>
    ''' Descreve a ultima mensagem de erro apresentada pela Camada de Acesso a Dados.
    ''' </summary>
    Public ReadOnly Property LastError() As String Implements Interfaces.ISessionAccess.LastError
        Get
            Return _lastError
        End Get
    End Property

    Private Sub BeginTransaction()

        If Not _writerConn.State = ConnectionState.Closed Then
            ' Runs only on an open writer, so calling Commit or Rollback on a closed session
            ' commits or rolls back without starting a new transaction.
            _writerTransaction = _writerConn.BeginTransaction(_isoCRUD)
        End If

    End Sub

    ''' <summary>
    ''' Abre a sessão de acesso a dados
    ''' Para transações com o autoCommit Desabilitado (Propriedade AutoCommit=False)
    ''' Inicia a Transação.
    ''' </summary>
    Public Function Open() As Boolean Implements Interfaces.ISessionAccess.Open
        ' The writer must be open before a transaction can begin on it, which is why the order
        ' here cannot change.
        Try

            OpenConnection(_writerConn)

            _state = Interfaces.StateSessionAccess.Open

            If Not AutoCommit Then
                BeginTransaction()
            End If

            Return True
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fecha a sessão de acesso a dados
    ''' </summary>
    Public Function Close() As Boolean Implements Interfaces.ISessionAccess.Close

        ' Closes both connections; any transaction still pending on the writer is not committed
        ' here.
        Try
            CloseConnection(_writerConn)
            CloseConnection(_readerConn)

            _state = Interfaces.StateSessionAccess.Close

            Return True
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Executa o commit da transação
    ''' Para transações com o autoCommit Desabilitado (Propriedade AutoCommit=False)
    ''' Descarta a Transação Vigente e Abre uma nova Transação.
    ''' </summary>
    Public Function Commit() As Boolean Implements Interfaces.ISessionAccess.Commit

        ' In AutoCommit mode there is no transaction object to commit, so the call fails with a
        ' message in LastError instead of throwing.
        If Me.AutoCommit Then
            _lastError = "Transação com AutoCommit"
            Return False
        End If

        Try

            _writerTransaction.Commit()

            ' Starting a fresh transaction right away keeps later commands inside a transaction
            ' without an explicit begin by the caller.
            BeginTransaction()

            Return True
        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Executa o Rollback da transação
    ''' Para transações com o autoCommit Desabilitado (Propriedade AutoCommit=False)
    ''' Descarta a Transação Vigente e Abre uma nova Transação.
    ''' </summary>
    Public Function Rollback() As Boolean Implements Interfaces.ISessionAccess.Rollback

        If Me.AutoCommit Then
            _lastError = "Transação com AutoCommit"
            Return False
        End If

        Try

            _writerTransaction.Rollback()

            ' As in Commit, a new transaction replaces the one just discarded.
            BeginTransaction()

            Return True

        Catch ex As Exception
            _lastError = ex.Message
            Return False
        End Try
    End Function

#End Region

#Region " INICIALIZAÇÃO DE OBJETO POH "

    ''' <summary>
    ''' The type needs a public parameterless constructor and must derive from AbstractEntity,
    ''' otherwise the cast throws; the entity is bound to this session before it is returned.
    ''' </summary>
    Public Function CreateEntity(ByVal ObjectType As Type) As Interfaces.AbstractEntity Implements Interfaces.ISessionAccess.CreateEntity

        Dim o As Object
        o = Activator.CreateInstance(ObjectType)

        CType(o, Interfaces.AbstractEntity).SessionAccess = Me

        Return CType(o, Interfaces.AbstractEntity)
    End Function


#End Region

#Region " ACESSO A DADOS : SQL x Objeto POH "

    Public Function CreateEntityIterator(ByVal p As Predicate) As Interfaces.AbstractIterator Implements Interfaces.ISessionAccess.CreateEntityIterator

        ' The predicate's SQL is rewritten in place, so the iterator receives HANA syntax.
        ConvertPredicateForHana(p)
        Return New EntityIterator(p, Me)

    End Function

    ''' <summary>
    ''' Popula um DataTable - Sobrecarga de Método
    ''' </summary>
    Public Sub Fill(ByRef dataTable As Data.DataTable, ByVal p As Predicate) Implements Interfaces.ISessionAccess.Fill

        ConvertPredicateForHana(p)

        Dim da As Object
        ' Queries go through the reader connection, so they do not see uncommitted changes of the
        ' writer's transaction unless the database itself allows that.
        da = GetDataAdapter(p.CommandText, _readerConn)

        With da
            Try

                .SelectCommand.CommandType = p.CommandType
                .SelectCommand.CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, .SelectCommand)

                .Fill(dataTable)
            Finally
                If Not da Is Nothing Then
                    ' The adapter is disposed even when Fill throws; the exception still reaches
                    ' the caller.
                    da.Dispose()
                End If
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Popula um DataSet - Sobrecarga de Método
    ''' </summary>
    Public Sub Fill(ByRef dataSet As Object, ByVal tableName As String, ByVal p As Predicate) Implements Interfaces.ISessionAccess.Fill

        ConvertPredicateForHana(p)

        Dim da As Object
        da = GetDataAdapter(p.CommandText, _readerConn)

        With da
            Try

                .SelectCommand.CommandType = p.CommandType
                .SelectCommand.CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, .SelectCommand)
                .Fill(dataSet, tableName)
            Finally
                If Not da Is Nothing Then
                    da.Dispose()
                End If
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Conversion and reading are left to DataReaderConverter, which is disposed when the list is
    ''' complete.
    ''' </summary>
    Public Function GetList(Of T)(ByVal p As Predicate) As List(Of T) Implements Interfaces.ISessionAccess.GetList
        Using reader As New DataReaderConverter
            Return reader.GetList(Of T)(p, Me)
        End Using

    End Function

    ''' <summary>
    ''' Excuta uma Query de Insert.
    ''' </summary>
    ''' <param name="p">Descreve a Query a ser executada</param>
    Public Function Add(ByVal p As Predicate) As Integer Implements Interfaces.ISessionAccess.Add
        ConvertPredicateForHana(p)
        Return ExecuteCommand(p)
    End Function
    ''' <summary>
    ''' Excuta uma Query de Update.
    ''' </summary>
    ''' <param name="p">Descreve a Query a ser executada</param>
    Public Function Update(ByVal p As Predicate) As Integer Implements Interfaces.ISessionAccess.Update
        ' No conversion here because ExecuteCommand converts the predicate itself.
        Return ExecuteCommand(p)
    End Function

    ''' <summary>
    ''' Excuta uma Query de Delete.
    ''' </summary>
    ''' <param name="p">Descreve a Query a ser executada</param>
    Public Function Delete(ByVal p As Predicate) As Integer Implements Interfaces.ISessionAccess.Delete
        ' Add and Delete convert here and ExecuteCommand converts again; a second pass finds none
        ' of its patterns in text the first pass produced.
        ConvertPredicateForHana(p)
        Return ExecuteCommand(p)
    End Function

    Public Function GetDataReader(ByVal p As Predicate) As Data.IDataReader Implements Interfaces.ISessionAccess.GetDataReader

        ConvertPredicateForHana(p)
        OpenConnection(_readerConn)

        Dim cmd As Object
        cmd = _readerConn.CreateCommand

        With cmd
            Try
                .CommandType = p.CommandType
                .CommandText = p.CommandText
                .CommandTimeout = p.CommandAccessTimeout

                AddParameter(p, cmd)

                ' The reader is returned while the command that produced it is disposed in
                ' Finally.
                Return .ExecuteReader
            Finally
                If Not cmd Is Nothing Then
                    cmd.Dispose()
                End If
            End Try
        End With

    End Function


    ''' <summary>
    ''' Returns the first column of the first row, with HANA decimals turned into Decimal by
    ''' GetHanaValue.
    ''' </summary>
    Public Function GetValue(ByVal p As Predicate) As Object Implements Interfaces.ISessionAccess.GetValue
        ConvertPredicateForHana(p)
        OpenConnection(_readerConn)

        Dim cmd As Object
        cmd = _readerConn.CreateCommand

        With cmd
            Try
                .CommandType = p.CommandType
                .CommandText = p.CommandText
                .CommandTimeout = p.CommandAccessTimeout

                AddParameter(p, cmd)

                Dim objRetorno As Object
                objRetorno = .ExecuteScalar()

                Return GetHanaValue(objRetorno)

            Finally
                If Not cmd Is Nothing Then
                    cmd.Dispose()
                End If
            End Try
        End With


    End Function

    ''' <summary>
    ''' The type is matched by name because no compile-time reference to the provider exists. A
    ''' value whose type name contains HanaDecimal is rebuilt from its text, so one printing as
    ''' 12.50 becomes Decimal 12.50. Nothing, DBNull and any other type pass through unchanged.
    ''' </summary>
    Public Function GetHanaValue(ByVal Obj As Object) As Object
        If Not Obj Is Nothing Then
            If Obj.GetType.ToString.Contains("HanaDecimal") Then
                Return Decimal.Parse(Obj.ToString)
            End If
        End If
        Return Obj
    End Function

    ''' <summary>
    ''' Returns the row count from ExecuteNonQuery and then writes Output parameter values back into
    ''' the predicate.
    ''' </summary>
    Private Function ExecuteCommand(ByRef p As Predicate) As Integer
        ConvertPredicateForHana(p)

        Dim cmd As Object
        cmd = _writerConn.CreateCommand

        With cmd
            Try


                ' Without this link the command would run outside the open transaction and commit
                ' on its own.
                If Not Me.AutoCommit Then
                    .Transaction = _writerTransaction
                End If

                .CommandType = p.CommandType
                .CommandText = p.CommandText
                .CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, cmd)
                Dim _ret As Integer
                _ret = .ExecuteNonQuery

                ' Output values can be read only after execution, which is why this copy comes
                ' last.
                AddOutputParameter(p, cmd)

                Return _ret

            Finally
                If Not cmd Is Nothing Then
                    cmd.Dispose()
                End If
            End Try
        End With
    End Function

    Private Sub ConvertPredicateForHana(ByRef p As Predicate)
        ConvertQueryForHana(p.CommandText)
    End Sub


    Public Shared Sub ConvertQueryForHana(ByRef Query As String)

        Dim jk As String = """[JokerStr]"

        Query = Query.Replace("""@", jk)

        Query = Query.Replace(" @", " :")
        Query = Query.Replace("(@", "(:")
        Query = Query.Replace("+@", "+:")
        Query = Query.Replace("-@", "-:")
        Query = Query.Replace("/@", "/:")
        Query = Query.Replace("*@", "*:")
        Query = Query.Replace("=@", "=:")

        Query = Query.Replace(jk, """@")

        Query = Query.Replace("ISNULL(", "COALESCE(")

        Query = Query.Replace("LEN(", "LENGTH(")

        Query = Query.Replace("GETDATE()", "CURRENT_TIMESTAMP")


    End Sub


    ''' <summary>
    ''' Builds one provider parameter for each predicate entry, in order. Input always copies the
    ''' value, InputOutput copies it only when it is not Nothing, and Output and any other direction
    ''' leave it unset. DbType is set only when the entry asks for an explicit type; otherwise the
    ''' provider infers it from the value.
    ''' </summary>
    Private Sub AddParameter(ByRef p As Predicate, ByRef command As Object)

        For i As Integer = 0 To p.Count - 1
            Dim par As Object
            par = GetParameter()
            par.ParameterName = p(i).ParameterName
            par.Direction = p(i).Direction
            par.Size = p(i).Size

            Select Case p(i).Direction
                Case Data.ParameterDirection.Input
                    par.Value = p(i).Value
                Case Data.ParameterDirection.Output
                Case Data.ParameterDirection.InputOutput
                    If Not p(i).Value Is Nothing Then par.Value = p(i).Value
            End Select

            If p(i).ExplicitDataType Then par.DbType = p(i).DataType

            command.Parameters.Add(par)
        Next

    End Sub

    ''' <summary>
    ''' Matches by name, and only Output parameters on both sides are copied; InputOutput values and
    ''' Nothing results leave the predicate as it was.
    ''' </summary>
    Private Sub AddOutputParameter(ByRef p As Predicate, ByRef command As Object)

        For i As Integer = 0 To command.Parameters.Count - 1

            If command.Parameters(i).Direction = Data.ParameterDirection.Output Then
                For j As Integer = 0 To p.Count - 1
                    If p(j).Direction = Data.ParameterDirection.Output Then
                        If command.Parameters(i).ParameterName = p(j).ParameterName Then
                            If Not command.Parameters(i).Value Is Nothing Then p(j).Value = command.Parameters(i).Value
                        End If
                    End If
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' A CRUD type not handled here yields an empty string rather than an error.
    ''' </summary>
    Public Function GetCRUDScript(ByRef p As Predicate, ByVal type As Interfaces.AbstractEntity.CRUDType, ByVal tableName As String) As String Implements Interfaces.ISessionAccess.GetCRUDScript

        Select Case type
            Case ToSleepFramework.Interfaces.AbstractEntity.CRUDType.Add
                Return GetScriptForAdd(p, tableName)
            Case ToSleepFramework.Interfaces.AbstractEntity.CRUDType.Delete
                Return GetScriptForDelete(p, tableName)
            Case ToSleepFramework.Interfaces.AbstractEntity.CRUDType.Update
                Return GetScriptForUpdate(p, tableName)
            Case ToSleepFramework.Interfaces.AbstractEntity.CRUDType.LoadByKey
                Return GetScriptForLoadByKey(p, tableName)
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Parameter names double as column names. The auto key is left out of the column list and read
    ''' back after the insert instead. With Id as auto key and Name, Age on table T, the result is
    ''' "INSERT INTO T(Name,Age) VALUES( :Name, :Age);SELECT CURRENT_IDENTITY_VALUE() into Id FROM
    ''' T;". If several auto keys are present, only the last one's SELECT is kept.
    ''' </summary>
    Private Function GetScriptForAdd(ByRef p As Predicate, tableName As String) As String

        Dim virg As Boolean = False


        Dim sb As New Text.StringBuilder
        Dim sbValue As New Text.StringBuilder
        Dim lstIdentity As String = ""

        For Each param As Predicate.PredicateParameter In p

            If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey Then
                ' pega a ultima identity
                lstIdentity = "SELECT CURRENT_IDENTITY_VALUE() into " & param.ParameterName & " FROM " & tableName & ";"
            Else
                ' The flag puts a comma before every column except the first, in both lists at
                ' once so they stay aligned.
                If virg Then
                    sb.Append(",")
                    sbValue.Append(",")
                End If
                sb.Append(param.ParameterName)
                sbValue.Append(" :")
                sbValue.Append(param.ParameterName)
                virg = True
            End If

        Next

        Return "INSERT INTO " & tableName & "(" & sb.ToString & ") VALUES(" & sbValue.ToString & ");" & lstIdentity


    End Function

    ''' <summary>
    ''' Key columns, whether automatic or not, go only to WHERE, joined by AND, and all other
    ''' columns go only to SET. With Id as key and Name, Age on table T, the result is "UPDATE T SET
    ''' Name= :Name,Age= :Age WHERE Id= :Id".
    ''' </summary>
    Private Function GetScriptForUpdate(ByRef p As Predicate, tableName As String) As String
        Dim VirgUpdate As Boolean = False
        Dim VirgWhere As Boolean = False
        Dim sb As New Text.StringBuilder
        Dim sbWhere As New Text.StringBuilder

        For Each param As Predicate.PredicateParameter In p

            If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey _
                Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then
                If VirgWhere Then sbWhere.Append(" AND ")
                sbWhere.Append(param.ParameterName)
                sbWhere.Append("= :")
                sbWhere.Append(param.ParameterName)
                VirgWhere = True
            Else
                If VirgUpdate Then sb.Append(",")
                sb.Append(param.ParameterName)
                sb.Append("= :")
                sb.Append(param.ParameterName)
                VirgUpdate = True
            End If

        Next

        Return "UPDATE " & tableName & " SET " & sb.ToString & " WHERE " & sbWhere.ToString
    End Function

    ''' <summary>
    ''' Only key columns are used; every other entry in the predicate is ignored, so "DELETE FROM T
    ''' WHERE Id= :Id" results when Id is the sole key.
    ''' </summary>
    Private Function GetScriptForDelete(ByRef p As Predicate, tableName As String) As String
        Dim Virg As Boolean = False
        Dim sbWhere As New Text.StringBuilder


        For Each param As Predicate.PredicateParameter In p

            If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey _
                Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then
                If Virg Then sbWhere.Append(" AND ")
                sbWhere.Append(param.ParameterName)
                sbWhere.Append("= :")
                sbWhere.Append(param.ParameterName)
                Virg = True
            End If
        Next

        Return "DELETE FROM " & tableName & " WHERE " & sbWhere.ToString
    End Function

    ''' <summary>
    ''' Every column is selected, and key columns also go to the WHERE clause. Id as key plus Name
    ''' on table T gives "SELECT Id,Name FROM T WHERE Id= :Id".
    ''' </summary>
    Private Function GetScriptForLoadByKey(ByRef p As Predicate, tableName As String) As String
        Dim virg As Boolean = False
        Dim virgWhere As Boolean = False
        Dim sb As New Text.StringBuilder
        Dim sbWhere As New Text.StringBuilder

        For Each param As Predicate.PredicateParameter In p
            If virg Then sb.Append(",")
            sb.Append(param.ParameterName)
            virg = True


            If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey _
               Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then

                If virgWhere Then sbWhere.Append(" AND ")
                sbWhere.Append(param.ParameterName)
                sbWhere.Append("= :")
                sbWhere.Append(param.ParameterName)
                virgWhere = True
            End If
        Next

        ' The scripts from these generators already use ":" markers, so a later
        ' ConvertQueryForHana pass leaves them unchanged.
        Return "SELECT " & sb.ToString & " FROM " & tableName & " WHERE " & sbWhere.ToString
    End Function

#End Region

End Class

End Namespace
