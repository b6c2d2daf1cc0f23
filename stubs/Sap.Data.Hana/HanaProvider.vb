' Stand-in for the SAP HANA ADO.NET provider (Sap.Data.Hana.v4.5.dll), which HanaSessionAccess loads
' by reflection. Each class hands on to the matching Npgsql class on the stand-in company database.
' A HANA connection string (Server=host:port;UserID=...;Password=...;CURRENTSCHEMA=schema) is read as
' host, port, user, password and database.
Imports System.Data
Imports System.Data.Common
Imports Npgsql

Public NotInheritable Class HanaConnection
    Inherits DbConnection

    Friend ReadOnly Inner As NpgsqlConnection
    Private _hanaString As String

    Public Sub New()
        Inner = New NpgsqlConnection()
    End Sub

    Public Sub New(connectionString As String)
        Me.New()
        Me.ConnectionString = connectionString
    End Sub

    ''' <summary>Turns the HANA keys into Npgsql's.</summary>
    Friend Shared Function ToNpgsql(hana As String) As String
        Dim b As New NpgsqlConnectionStringBuilder()
        For Each part In hana.Split(";"c)
            Dim i = part.IndexOf("="c)
            If i <= 0 Then Continue For
            Dim key = part.Substring(0, i).Trim().ToUpperInvariant()
            Dim value = part.Substring(i + 1).Trim()
            Select Case key
                Case "SERVER"
                    Dim hostAndPort = value.Split(":"c)
                    b.Host = hostAndPort(0)
                    If hostAndPort.Length > 1 Then b.Port = CInt(hostAndPort(1))
                Case "USERID", "UID", "USER ID", "USER"
                    b.Username = value
                Case "PASSWORD", "PWD"
                    b.Password = value
                Case "CURRENTSCHEMA", "CS", "DATABASENAME"
                    b.Database = value
            End Select
        Next
        Return b.ConnectionString
    End Function

    Public Overrides Property ConnectionString As String
        Get
            Return _hanaString
        End Get
        Set(value As String)
            _hanaString = value
            Inner.ConnectionString = ToNpgsql(value)
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return Inner.Database
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return Inner.DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Inner.ChangeDatabase(databaseName)
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Sub Open()
        Inner.Open()
    End Sub

    Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As HanaTransaction
        Return New HanaTransaction(Me, Inner.BeginTransaction(isolationLevel))
    End Function

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Return BeginTransaction(isolationLevel)
    End Function

    Public Shadows Function CreateCommand() As HanaCommand
        Return New HanaCommand() With {.Connection = Me}
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return CreateCommand()
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

Public NotInheritable Class HanaTransaction
    Inherits DbTransaction

    Private ReadOnly _conn As HanaConnection
    Friend ReadOnly Inner As NpgsqlTransaction

    Friend Sub New(conn As HanaConnection, inner As NpgsqlTransaction)
        _conn = conn
        Me.Inner = inner
    End Sub

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property

    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _conn
        End Get
    End Property

    Public Overrides Sub Commit()
        Inner.Commit()
    End Sub

    Public Overrides Sub Rollback()
        Inner.Rollback()
    End Sub
End Class

Public NotInheritable Class HanaCommand
    Inherits DbCommand

    Friend ReadOnly Inner As New NpgsqlCommand()
    Private _conn As HanaConnection
    Private _tran As HanaTransaction
    Private ReadOnly _params As New HanaParameterCollection()

    Public Sub New()
    End Sub

    Public Sub New(commandText As String, connection As HanaConnection)
        Me.CommandText = commandText
        Me.Connection = connection
    End Sub

    Public Overrides Property CommandText As String
        Get
            Return Inner.CommandText
        End Get
        Set(value As String)
            Inner.CommandText = value
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return Inner.CommandTimeout
        End Get
        Set(value As Integer)
            Inner.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return Inner.CommandType
        End Get
        Set(value As CommandType)
            Inner.CommandType = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Public Shadows Property Connection As HanaConnection
        Get
            Return _conn
        End Get
        Set(value As HanaConnection)
            _conn = value
            Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _conn
        End Get
        Set(value As DbConnection)
            Connection = CType(value, HanaConnection)
        End Set
    End Property

    Public Shadows Property Transaction As HanaTransaction
        Get
            Return _tran
        End Get
        Set(value As HanaTransaction)
            _tran = value
            Inner.Transaction = If(value Is Nothing, Nothing, value.Inner)
        End Set
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return _tran
        End Get
        Set(value As DbTransaction)
            Transaction = CType(value, HanaTransaction)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _params
        End Get
    End Property

    Private Sub CopyParameters()
        Inner.Parameters.Clear()
        For Each p As HanaParameter In _params
            Inner.Parameters.Add(p.Inner)
        Next
    End Sub

    Public Overrides Sub Cancel()
        Inner.Cancel()
    End Sub

    ''' <summary>
    ''' Errors here come out as Npgsql's own exceptions, whereas the real provider throws
    ''' HanaException, so catch blocks written for HanaException do not see them in this stub.
    ''' </summary>
    Public Overrides Function ExecuteNonQuery() As Integer
        CopyParameters()
        Return Inner.ExecuteNonQuery()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        CopyParameters()
        Return Inner.ExecuteScalar()
    End Function

    ''' <summary>
    ''' Gives back Npgsql's own data reader, whereas the real provider returns a HanaDataReader, so
    ''' a caller that casts the result to HanaDataReader fails in this stub.
    ''' </summary>
    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        CopyParameters()
        Return Inner.ExecuteReader(behavior)
    End Function

    ''' <summary>
    ''' Does nothing in this stub, whereas the real HanaCommand prepares the statement on the
    ''' server.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New HanaParameter()
    End Function
End Class

Public NotInheritable Class HanaParameter
    Inherits DbParameter

    Friend ReadOnly Inner As New NpgsqlParameter()

    Public Overrides Property DbType As DbType
        Get
            Return Inner.DbType
        End Get
        Set(value As DbType)
            Inner.DbType = value
        End Set
    End Property

    Public Overrides Property Direction As ParameterDirection
        Get
            Return Inner.Direction
        End Get
        Set(value As ParameterDirection)
            Inner.Direction = value
        End Set
    End Property

    Public Overrides Property IsNullable As Boolean
        Get
            Return Inner.IsNullable
        End Get
        Set(value As Boolean)
            Inner.IsNullable = value
        End Set
    End Property

    ''' <summary>HANA names a parameter with ':' in the text; the stored name keeps no prefix.</summary>
    Public Overrides Property ParameterName As String
        Get
            Return Inner.ParameterName
        End Get
        Set(value As String)
            Inner.ParameterName = If(value, "").TrimStart("@"c, ":"c)
        End Set
    End Property

    Public Overrides Property Size As Integer
        Get
            Return Inner.Size
        End Get
        Set(value As Integer)
            Inner.Size = value
        End Set
    End Property

    Public Overrides Property SourceColumn As String
        Get
            Return Inner.SourceColumn
        End Get
        Set(value As String)
            Inner.SourceColumn = value
        End Set
    End Property

    Public Overrides Property SourceColumnNullMapping As Boolean
        Get
            Return Inner.SourceColumnNullMapping
        End Get
        Set(value As Boolean)
            Inner.SourceColumnNullMapping = value
        End Set
    End Property

    Public Overrides Property Value As Object
        Get
            Return Inner.Value
        End Get
        Set(value As Object)
            Inner.Value = If(value, DBNull.Value)
        End Set
    End Property

    Public Overrides Sub ResetDbType()
        Inner.ResetDbType()
    End Sub
End Class

Public NotInheritable Class HanaParameterCollection
    Inherits DbParameterCollection

    Private ReadOnly _list As New List(Of HanaParameter)

    ''' <summary>The default member, so that late-bound callers can write Parameters(i).</summary>
    Default Public Shadows Property Item(index As Integer) As HanaParameter
        Get
            Return _list(index)
        End Get
        Set(value As HanaParameter)
            _list(index) = value
        End Set
    End Property

    Public Overrides ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Overrides ReadOnly Property SyncRoot As Object
        Get
            Return _list
        End Get
    End Property

    Public Overrides Function Add(value As Object) As Integer
        _list.Add(CType(value, HanaParameter))
        Return _list.Count - 1
    End Function

    Public Overrides Sub AddRange(values As Array)
        For Each v In values
            Add(v)
        Next
    End Sub

    Public Overrides Sub Clear()
        _list.Clear()
    End Sub

    Public Overrides Function Contains(value As Object) As Boolean
        Return _list.Contains(TryCast(value, HanaParameter))
    End Function

    Public Overrides Function Contains(value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function

    Public Overrides Sub CopyTo(array As Array, index As Integer)
        CType(_list, ICollection).CopyTo(array, index)
    End Sub

    Public Overrides Function GetEnumerator() As IEnumerator
        Return _list.GetEnumerator()
    End Function

    Public Overrides Function IndexOf(value As Object) As Integer
        Return _list.IndexOf(TryCast(value, HanaParameter))
    End Function

    Public Overrides Function IndexOf(parameterName As String) As Integer
        Dim n = If(parameterName, "").TrimStart("@"c, ":"c)
        Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, n, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Overrides Sub Insert(index As Integer, value As Object)
        _list.Insert(index, CType(value, HanaParameter))
    End Sub

    Public Overrides Sub Remove(value As Object)
        _list.Remove(TryCast(value, HanaParameter))
    End Sub

    Public Overrides Sub RemoveAt(index As Integer)
        _list.RemoveAt(index)
    End Sub

    Public Overrides Sub RemoveAt(parameterName As String)
        _list.RemoveAt(IndexOf(parameterName))
    End Sub

    Protected Overrides Function GetParameter(index As Integer) As DbParameter
        Return _list(index)
    End Function

    Protected Overrides Function GetParameter(parameterName As String) As DbParameter
        Return _list(IndexOf(parameterName))
    End Function

    Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
        _list(index) = CType(value, HanaParameter)
    End Sub

    Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
        _list(IndexOf(parameterName)) = CType(value, HanaParameter)
    End Sub
End Class

Public NotInheritable Class HanaDataAdapter
    Inherits DbDataAdapter

    Public Sub New()
    End Sub

    Public Sub New(selectCommandText As String, selectConnection As HanaConnection)
        SelectCommand = New HanaCommand(selectCommandText, selectConnection)
    End Sub

    Public Shadows Property SelectCommand As HanaCommand
        Get
            Return CType(MyBase.SelectCommand, HanaCommand)
        End Get
        Set(value As HanaCommand)
            MyBase.SelectCommand = value
        End Set
    End Property
End Class
