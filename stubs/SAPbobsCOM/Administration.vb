' Stand-in for the SAP Business One DI API: users (OUSR), formatted searches (CSHS), user queries
' (OUQR) and query categories (OQCN); a new record gets the next number of its key.

Public MustInherit Class NumberedObject
    Inherits BusinessObject

    Friend Sub New(company As Company, header As RowSet)
        MyBase.New(company, header)
    End Sub

    Friend Overrides Sub BeforeAdd(conn As Npgsql.NpgsqlConnection, tx As Npgsql.NpgsqlTransaction)
        Using cmd As New Npgsql.NpgsqlCommand(String.Format("SELECT COALESCE(MAX({0}), 0) + 1 FROM {1}", RowSet.QuoteName(KeyColumn), RowSet.QuoteName(Header.TableName)), conn, tx)
            Header.SetValue(KeyColumn, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub
End Class

Public Class Users
    Inherits NumberedObject

    Friend Sub New(company As Company)
        MyBase.New(company, New RowSet("OUSR", "USERID"))
    End Sub

    ''' <summary>
    ''' UserName, eMail and MobilePhoneNumber are read-only here, while the DI API's Users lets them
    ''' be set before Add or Update.
    ''' </summary>
    Public ReadOnly Property UserName As String
        Get
            Return CStr(Header.GetValue("U_NAME"))
        End Get
    End Property

    Public ReadOnly Property eMail As String
        Get
            Return CStr(Header.GetValue("E_Mail"))
        End Get
    End Property

    Public ReadOnly Property MobilePhoneNumber As String
        Get
            Return CStr(Header.GetValue("PortNum"))
        End Get
    End Property
End Class

Public Class FormattedSearches
    Inherits NumberedObject

    Private Const Actions As String = "NVQ"

    Friend Sub New(company As Company)
        MyBase.New(company, New RowSet("CSHS", "IndexID"))
    End Sub

    Public Property FormID As String
        Get
            Return CStr(Header.GetValue("FormID"))
        End Get
        Set(value As String)
            Header.SetValue("FormID", value)
        End Set
    End Property

    Public Property ItemID As String
        Get
            Return CStr(Header.GetValue("ItemID"))
        End Get
        Set(value As String)
            Header.SetValue("ItemID", value)
        End Set
    End Property

    Public Property ColumnID As String
        Get
            Return CStr(Header.GetValue("ColID"))
        End Get
        Set(value As String)
            Header.SetValue("ColID", value)
        End Set
    End Property

    ''' <summary>Action "N" none, "V" valid values, "Q" a user query.</summary>
    Public Property Action As BoFormattedSearchActionEnum
        Get
            Return CType(Math.Max(0, Actions.IndexOf(CStr(Header.GetValue("Action")))), BoFormattedSearchActionEnum)
        End Get
        Set(value As BoFormattedSearchActionEnum)
            Header.SetValue("Action", Actions(CInt(value)).ToString())
        End Set
    End Property

    Public Property QueryID As Integer
        Get
            Return CInt(Header.GetValue("QueryId"))
        End Get
        Set(value As Integer)
            Header.SetValue("QueryId", value)
        End Set
    End Property

    Public Property Refresh As BoYesNoEnum
        Get
            Return Header.YesNo("Refresh")
        End Get
        Set(value As BoYesNoEnum)
            Header.SetYesNo("Refresh", value)
        End Set
    End Property

    Public Property ForceRefresh As BoYesNoEnum
        Get
            Return Header.YesNo("FrceRfrsh")
        End Get
        Set(value As BoYesNoEnum)
            Header.SetYesNo("FrceRfrsh", value)
        End Set
    End Property

    Public Property ByField As BoYesNoEnum
        Get
            Return Header.YesNo("ByField")
        End Get
        Set(value As BoYesNoEnum)
            Header.SetYesNo("ByField", value)
        End Set
    End Property
End Class

Public Class UserQueries
    Inherits NumberedObject

    Friend Sub New(company As Company)
        MyBase.New(company, New RowSet("OUQR", "IntrnalKey"))
    End Sub

    Public Property Query As String
        Get
            Return CStr(Header.GetValue("QString"))
        End Get
        Set(value As String)
            Header.SetValue("QString", value)
        End Set
    End Property

    Public Property QueryDescription As String
        Get
            Return CStr(Header.GetValue("QName"))
        End Get
        Set(value As String)
            Header.SetValue("QName", value)
        End Set
    End Property

    Public Property QueryCategory As Integer
        Get
            Return CInt(Header.GetValue("QCategory"))
        End Get
        Set(value As Integer)
            Header.SetValue("QCategory", value)
        End Set
    End Property
End Class

Public Class QueryCategories
    Inherits NumberedObject

    Friend Sub New(company As Company)
        MyBase.New(company, New RowSet("OQCN", "CategoryId"))
    End Sub

    Public Property Name As String
        Get
            Return CStr(Header.GetValue("CatName"))
        End Get
        Set(value As String)
            Header.SetValue("CatName", value)
        End Set
    End Property

    Public Property Permissions As String
        Get
            Return CStr(Header.GetValue("PermMask"))
        End Get
        Set(value As String)
            Header.SetValue("PermMask", value)
        End Set
    End Property
End Class
