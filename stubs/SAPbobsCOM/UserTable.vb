' Stand-in for the SAP Business One DI API: UserTables and UserTable, the rows of a user table
' ("@NAME", key Code) read and written by Code, Name and UserFields.

Public Class UserTables
    Private ReadOnly _company As Company
    Private _names As List(Of String)

    Friend Sub New(company As Company)
        _company = company
    End Sub

    Private Function Names() As List(Of String)
        If _names Is Nothing Then _names = CompanyDatabase.Query("SELECT ""TableName"" FROM ""OUTB"" ORDER BY ""TableName""").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToList()
        Return _names
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Names().Count
        End Get
    End Property

    ''' <summary>A user table by its name without "@" (or by its position).</summary>
    Public Function Item(Index As Object) As UserTable
        Dim name As String
        If TypeOf Index Is String Then
            name = CStr(Index)
            If Not Names().Contains(name) Then Throw New ArgumentException("User table not found: " & name)
        Else
            name = Names()(CInt(Index))
        End If
        Return New UserTable(_company, name)
    End Function
End Class

Public Class UserTable
    Inherits BusinessObject

    Private ReadOnly _name As String

    Friend Sub New(company As Company, name As String)
        MyBase.New(company, New RowSet("@" & name, "Code"))
        _name = name
    End Sub

    ''' <summary>The table's name without "@".</summary>
    Public ReadOnly Property TableName As String
        Get
            Return _name
        End Get
    End Property

    Public Property Code As String
        Get
            Return CStr(Header.GetValue("Code"))
        End Get
        Set(value As String)
            Header.SetValue("Code", value)
        End Set
    End Property

    Public Property Name As String
        Get
            Return CStr(Header.GetValue("Name"))
        End Get
        Set(value As String)
            Header.SetValue("Name", value)
        End Set
    End Property

    Friend Overrides Sub BeforeAdd(conn As Npgsql.NpgsqlConnection, tx As Npgsql.NpgsqlTransaction)
        If String.IsNullOrEmpty(Code) Then Throw New InvalidOperationException("The Code of the record in " & _name & " is missing.")
    End Sub
End Class
