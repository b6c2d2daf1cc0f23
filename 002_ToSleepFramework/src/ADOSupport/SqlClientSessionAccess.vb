' Wraps a SQL Server connection string in a session that splits writes from reads. Inserts,
' updates and deletes run on a writer connection, normally inside a transaction at
' IsolationLevelCRUD, while fills, readers and scalar queries use a second reader connection. Open
' must be called before any write. With AutoCommit off, Open starts the transaction, and Commit or
' Rollback each end it and at once begin the next, so a transaction stays pending until Close.
' Commands here are built from a Predicate: AddParameter copies its parameters in, and for writes
' AddOutputParameter copies Output values back. The GetScriptFor functions build the SQL text for
' entity CRUD, using each parameter name as both the column name and the placeholder.
Imports System.Data.SqlClient
Imports System.Text
Imports ToSleepFramework.Interfaces

Namespace ADOSupport

    Public Class SqlClientSessionAccess : Implements ISessionAccess

        ''' <summary>
        ''' Writer connection and its current transaction; only commands on this connection are
        ''' enlisted in the transaction.
        ''' </summary>
        Private _writerConn As SqlConnection
        Private _writerTransaction As SqlTransaction
        ''' <summary>
        ''' Separate connection for queries, so reads are never attached to the writer transaction.
        ''' </summary>
        Private _readerConn As SqlConnection
        ''' <summary>
        ''' Applied when each transaction begins, so a change takes effect at the next Open, Commit
        ''' or Rollback.
        ''' </summary>
        Private _isoCRUD As System.Data.IsolationLevel = IsolationLevel.RepeatableRead
        ''' <summary>
        ''' Open reads this to decide whether to start a transaction, so it must be set before Open;
        ''' ExecuteCommand reads it again for every write.
        ''' </summary>
        Private _autoCommit As Boolean = False
        Private _state As StateSessionAccess
        ''' <summary>
        ''' Holds the message of the last failure caught by Open, Close, Commit or Rollback; a later
        ''' success does not clear it.
        ''' </summary>
        Private _lastError As String = String.Empty

        ''' <summary>
        ''' Both connections share the same connection string but neither is opened here: Open opens
        ''' the writer, and GetDataReader and GetValue open the reader on demand.
        ''' </summary>
        Public Sub New(ByVal strConn As String)
            _writerConn = New SqlConnection(strConn)
            _readerConn = New SqlConnection(strConn)
            _state = StateSessionAccess.Close
        End Sub

        ''' <summary>
        ''' Opens only when the state is Closed, so calling it on an open connection does nothing.
        ''' </summary>
        Private Sub OpenConnection(ByRef c As Data.SqlClient.SqlConnection)
            If c.State = ConnectionState.Closed Then
                c.Open()
            End If
        End Sub

        ''' <summary>
        ''' Closes for any state other than Closed.
        ''' </summary>
        Private Sub CloseConnection(ByRef c As Data.SqlClient.SqlConnection)
            If c.State <> ConnectionState.Closed Then
                c.Close()
            End If
        End Sub

        Public Property IsolationLevelCRUD As IsolationLevel Implements ISessionAccess.IsolationLevelCRUD
            Get
                Return _isoCRUD
            End Get
            Set(value As IsolationLevel)
                _isoCRUD = value
            End Set
        End Property

        Public Property AutoCommit As Boolean Implements ISessionAccess.AutoCommit
            Get
                Return _autoCommit
            End Get
            Set(value As Boolean)
                _autoCommit = value
            End Set
        End Property

        Public ReadOnly Property State As StateSessionAccess Implements ISessionAccess.State
            Get
                Return _state
            End Get
        End Property

        Public ReadOnly Property LastError As String Implements ISessionAccess.LastError
            Get
                Return _lastError
            End Get
        End Property

        ''' <summary>
        ''' Begins a transaction only when the writer connection is open; otherwise
        ''' _writerTransaction keeps its previous value.
        ''' </summary>
        Private Sub BeginTransaction()
            If _writerConn.State <> ConnectionState.Closed Then
                _writerTransaction = _writerConn.BeginTransaction(_isoCRUD)
            End If
        End Sub

        ''' <summary>
        ''' Returns False instead of throwing, and leaves the cause in LastError.
        ''' </summary>
        Public Function Open() As Boolean Implements ISessionAccess.Open
            Try
                OpenConnection(_writerConn)
                ' State is set as soon as the writer connection opens, before the transaction
                ' begins, so a failure in BeginTransaction still leaves State as Open.
                _state = StateSessionAccess.Open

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
        ''' SqlClient rolls back a pending transaction when its connection closes, so Commit must
        ''' run first for changes to persist.
        ''' </summary>
        Public Function Close() As Boolean Implements ISessionAccess.Close
            Try
                CloseConnection(_writerConn)
                CloseConnection(_readerConn)
                _state = StateSessionAccess.Close

                Return True
            Catch ex As Exception
                _lastError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' In AutoCommit mode each command has already committed on its own, so Commit is refused
        ''' with an error message and False.
        ''' </summary>
        Public Function Commit() As Boolean Implements ISessionAccess.Commit
            If AutoCommit Then
                _lastError = "Transação com AutoCommit"
                Return False
            End If

            Try
                _writerTransaction.Commit()
                ' Beginning a new transaction at once keeps the rule that, with AutoCommit off,
                ' later writes always have a transaction to join; if Commit throws, no new one is
                ' begun.
                BeginTransaction()
                Return True
            Catch ex As Exception
                _lastError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same pattern as Commit: it rolls back the pending work, then begins a fresh
        ''' transaction on success.
        ''' </summary>
        Public Function Rollback() As Boolean Implements ISessionAccess.Rollback
            If AutoCommit Then
                _lastError = "Transação com AutoCommit"
                Return False
            End If
            Try
                _writerTransaction.Rollback()
                BeginTransaction()
                Return True
            Catch ex As Exception
                _lastError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ObjectType needs a public parameterless constructor and must derive from AbstractEntity,
        ''' or the cast throws. The new entity is bound to this session so it can run its own
        ''' commands.
        ''' </summary>
        Public Function CreateEntity(ObjectType As Type) As AbstractEntity Implements ISessionAccess.CreateEntity
            Dim o = Activator.CreateInstance(ObjectType)
            DirectCast(o, AbstractEntity).SessionAccess = Me
            Return DirectCast(o, AbstractEntity)
        End Function

        Public Function CreateEntityIterator(p As Predicate) As AbstractIterator Implements ISessionAccess.CreateEntityIterator
            Return New EntityIterator(p, Me)
        End Function

        ''' <summary>
        ''' SqlDataAdapter opens the reader connection itself when it is closed and closes it again
        ''' after filling, so no Open call is needed here.
        ''' </summary>
        Public Sub Fill(ByRef dataTable As DataTable, p As Predicate) Implements ISessionAccess.Fill
            Using da As New SqlDataAdapter(p.CommandText, _readerConn)
                da.SelectCommand.CommandType = p.CommandType
                da.SelectCommand.CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, da.SelectCommand)
                da.Fill(dataTable)
            End Using
        End Sub

        ''' <summary>
        ''' dataSet is typed Object but must be a DataSet at run time. Rows go into the table named
        ''' tableName, which the adapter creates if it does not exist.
        ''' </summary>
        Public Sub Fill(ByRef dataSet As Object, tableName As String, p As Predicate) Implements ISessionAccess.Fill
            Using da As New SqlDataAdapter(p.CommandText, _readerConn)
                da.SelectCommand.CommandType = p.CommandType
                da.SelectCommand.CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, da.SelectCommand)
                da.Fill(DirectCast(dataSet, DataSet), tableName)
            End Using
        End Sub

        ''' <summary>
        ''' The converter is handed this session to run the predicate, and it is disposed once the
        ''' list is built.
        ''' </summary>
        Public Function GetList(Of T)(ByVal p As Predicate) As System.Collections.Generic.List(Of T) Implements ISessionAccess.GetList
            Using dr As New DataReaderConverter
                Return dr.GetList(Of T)(p, Me)
            End Using
        End Function

        ''' <summary>
        ''' Add, Update and Delete differ only in the script the predicate carries; each returns the
        ''' affected row count from ExecuteNonQuery.
        ''' </summary>
        Public Function Add(p As Predicate) As Integer Implements ISessionAccess.Add
            Return ExecuteCommand(p)
        End Function

        Public Function Update(p As Predicate) As Integer Implements ISessionAccess.Update
            Return ExecuteCommand(p)
        End Function

        Public Function Delete(p As Predicate) As Integer Implements ISessionAccess.Delete
            Return ExecuteCommand(p)
        End Function

        ''' <summary>
        ''' The reader connection stays open after this call, and the returned reader holds it busy
        ''' until the caller closes the reader.
        ''' </summary>
        Public Function GetDataReader(p As Predicate) As Data.IDataReader Implements ISessionAccess.GetDataReader

            OpenConnection(_readerConn)
            Using cmd = _readerConn.CreateCommand
                cmd.CommandType = p.CommandType
                cmd.CommandText = p.CommandText
                cmd.CommandTimeout = p.CommandAccessTimeout

                AddParameter(p, cmd)

                Dim dr As IDataReader = cmd.ExecuteReader()

                Return dr
            End Using

        End Function

        ''' <summary>
        ''' Returns the first column of the first row, or Nothing when the query yields no rows.
        ''' </summary>
        Public Function GetValue(p As Predicate) As Object Implements ISessionAccess.GetValue
            OpenConnection(_readerConn)
            Using cmd = _readerConn.CreateCommand
                cmd.CommandType = p.CommandType
                cmd.CommandText = p.CommandText
                cmd.CommandTimeout = p.CommandAccessTimeout

                AddParameter(p, cmd)

                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Runs a write on the writer connection. The command joins the pending transaction unless
        ''' AutoCommit is on, because SqlClient rejects a command on a connection with a pending
        ''' transaction when the command is not given that transaction.
        ''' </summary>
        Private Function ExecuteCommand(ByRef p As Predicate) As Integer
            Dim o As Integer
            Using cmd = _writerConn.CreateCommand()
                If AutoCommit = False Then
                    cmd.Transaction = _writerTransaction
                End If
                cmd.CommandType = p.CommandType
                cmd.CommandText = p.CommandText
                cmd.CommandTimeout = p.CommandAccessTimeout
                AddParameter(p, cmd)
                o = cmd.ExecuteNonQuery()
                ' Output values are copied back after execution, for example the identity set by
                ' an Add script's SCOPE_IDENTITY statement.
                AddOutputParameter(p, cmd)
            End Using
            Return o
        End Function

        ''' <summary>
        ''' Copies each predicate parameter, in order, into a new SqlParameter.
        ''' </summary>
        Private Sub AddParameter(ByRef p As Predicate, ByRef command As SqlCommand)
            For i As Integer = 0 To p.Count - 1
                Dim sqlParam As New Data.SqlClient.SqlParameter()
                sqlParam.ParameterName = p(i).ParameterName
                sqlParam.Direction = p(i).Direction
                sqlParam.Size = p(i).Size
                ' An Input parameter always takes the value, even Nothing; an InputOutput
                ' parameter takes it only when it is not Nothing; Output and ReturnValue
                ' parameters get none, since the database fills them.
                Select Case p(i).Direction
                    Case Data.ParameterDirection.Input
                        sqlParam.Value = p(i).Value

                    Case Data.ParameterDirection.InputOutput
                        If p(i).Value IsNot Nothing Then
                            sqlParam.Value = p(i).Value
                        End If
                End Select

                ' Without an explicit type, SqlClient infers the database type from the value.
                If p(i).ExplicitDataType Then
                    sqlParam.DbType = p(i).DataType
                End If
                command.Parameters.Add(sqlParam)
            Next
        End Sub

        ''' <summary>
        ''' Matches parameters by name and copies back only Output ones. InputOutput and ReturnValue
        ''' results stay in the command, and a Nothing value leaves the predicate value unchanged.
        ''' </summary>
        Private Sub AddOutputParameter(ByRef p As Predicate, ByRef command As SqlCommand)
            For i As Integer = 0 To command.Parameters.Count - 1
                If command.Parameters(i).Direction = Data.ParameterDirection.Output Then
                    For k As Integer = 0 To p.Count - 1
                        If p(k).Direction = Data.ParameterDirection.Output AndAlso command.Parameters(i).ParameterName = p(k).ParameterName Then
                            If command.Parameters(i).Value IsNot Nothing Then
                                p(k).Value = command.Parameters(i).Value
                            End If
                        End If
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only builds text from the predicate; the caller still has to execute it.
        ''' </summary>
        Public Function GetCRUDScript(ByRef p As Predicate, ByVal type As AbstractEntity.CRUDType, ByVal tableName As String) As String Implements ISessionAccess.GetCRUDScript
            Select Case type
                Case AbstractEntity.CRUDType.Add
                    Return GetScriptForAdd(p, tableName)
                Case AbstractEntity.CRUDType.Delete
                    Return GetScriptForDelete(p, tableName)
                Case AbstractEntity.CRUDType.Update
                    Return GetScriptForUpdate(p, tableName)
                Case AbstractEntity.CRUDType.LoadByKey
                    Return GetScriptForLoadByKey(p, tableName)
                Case Else
                    Return ""
            End Select
        End Function

        Private Function GetScriptForAdd(ByRef p As Predicate, ByVal tableName As String) As String
            Dim vals As New StringBuilder()
            Dim cols As New StringBuilder()
            Dim setAutoIncrement As String = ""

            For Each param As Predicate.PredicateParameter In p

                ' A comma goes before a column only when one is already written, and never for the
                ' auto key, since that key is not listed.
                If cols.Length > 0 AndAlso param.Type <> Maps.ColumnMap.ColumnType.AutoPrimaryKey Then
                    vals.Append(",")
                    cols.Append(",")
                End If

                If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey Then
                    ' If more than one parameter is AutoPrimaryKey, only the last one gets the
                    ' identity.
                    setAutoIncrement = "SET @" + param.ParameterName + "=SCOPE_IDENTITY();"
                Else
                    cols.Append(param.ParameterName)
                    vals.Append("@")
                    vals.Append(param.ParameterName)
                End If

            Next

            Return "INSERT INTO " & tableName + "(" + cols.ToString + ") VALUES(" + vals.ToString + ");" + setAutoIncrement
        End Function

        Private Function GetScriptForUpdate(ByRef p As Predicate, ByVal tableName As String) As String
            Dim setKeyColumn As Boolean = False
            Dim updData As New StringBuilder()
            Dim updKeys As New StringBuilder()

            For Each param As Predicate.PredicateParameter In p

                If updData.Length > 0 AndAlso param.Type <> Maps.ColumnMap.ColumnType.AutoPrimaryKey AndAlso param.Type <> Maps.ColumnMap.ColumnType.PrimaryKey Then
                    updData.Append(",")
                End If

                ' Composite keys are joined with AND, for example "A=@A AND B=@B".
                If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then
                    If setKeyColumn Then
                        updKeys.Append(" AND ")
                    End If
                    updKeys.Append(param.ParameterName)
                    updKeys.Append("=@")
                    updKeys.Append(param.ParameterName)
                    setKeyColumn = True
                Else
                    updData.Append(param.ParameterName)
                    updData.Append("=@")
                    updData.Append(param.ParameterName)
                End If

            Next

            Return "UPDATE " & tableName + " SET " + updData.ToString + " WHERE " + updKeys.ToString

        End Function

        ''' <summary>
        ''' Only key parameters appear in the text; other parameters in the predicate are still
        ''' bound by AddParameter.
        ''' </summary>
        Private Function GetScriptForDelete(ByRef p As Predicate, ByVal tableName As String) As String
            Dim setKeyColumn As Boolean = False
            Dim keys As New StringBuilder()

            For Each param As Predicate.PredicateParameter In p
                If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then
                    If setKeyColumn Then
                        keys.Append(" AND ")
                    End If
                    keys.Append(param.ParameterName)
                    keys.Append("=@")
                    keys.Append(param.ParameterName)
                    setKeyColumn = True
                End If
            Next

            Return "DELETE FROM " & tableName + " WHERE " + keys.ToString

        End Function

        Private Function GetScriptForLoadByKey(ByRef p As Predicate, ByVal tableName As String) As String
            Dim setSelectColumn As Boolean = False
            Dim setKeyColumn As Boolean = False
            Dim selectData As New StringBuilder()
            Dim selectKeys As New StringBuilder()

            For Each param As Predicate.PredicateParameter In p

                If setSelectColumn Then
                    selectData.Append(",")
                End If
                selectData.Append(param.ParameterName)
                setSelectColumn = True

                If param.Type = Maps.ColumnMap.ColumnType.AutoPrimaryKey Or param.Type = Maps.ColumnMap.ColumnType.PrimaryKey Then
                    If setKeyColumn Then
                        selectKeys.Append(" AND ")
                    End If
                    selectKeys.Append(param.ParameterName)
                    selectKeys.Append("=@")
                    selectKeys.Append(param.ParameterName)
                    setKeyColumn = True
                End If

            Next

            Return "SELECT " + selectData.ToString + " FROM " & tableName + " WHERE " + selectKeys.ToString

        End Function

    End Class
End Namespace
