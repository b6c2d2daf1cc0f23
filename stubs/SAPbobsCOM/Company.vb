' Stand-in for the SAP Business One DI API: Company, the connection to the company database (the
' stand-in PostgreSQL database of CompanyDatabase), which says it is a HANA server so that the
' add-on runs its HANA path, and which hands out the business objects.

Public Class Company
    Private _connected As Boolean
    Private _lastErrorCode As Integer
    Private _lastError As String = ""
    Private _cookie As String

    ''' <summary>"NDB@host:port", the form of a HANA server name; COMPANY_SERVER overrides it.</summary>
    Public Property Server As String = CompanyDatabase.Setting("COMPANY_SERVER", "NDB@" & CompanyDatabase.Setting("COMPANY_DB_HOST", "localhost") & ":30013")
    Public Property CompanyDB As String = CompanyDatabase.Setting("COMPANY_DB_NAME", "SBO_COMPANY")
    Public Property UserName As String = CompanyDatabase.Setting("COMPANY_USER", "manager")
    Public Property DbUserName As String = CompanyDatabase.Setting("COMPANY_DB_USER", "postgres")
    Public Property UseTrusted As Boolean
    Public Property DbServerType As BoDataServerTypes = BoDataServerTypes.dst_HANADB
    ''' <summary>The company's picture folder on this machine (COMPANY_BITMAP_PATH, by default under the temp folder).</summary>
    Public ReadOnly Property BitMapPath As String
        Get
            Dim p = CompanyDatabase.Setting("COMPANY_BITMAP_PATH", IO.Path.Combine(IO.Path.GetTempPath(), "sbo_bitmaps"))
            IO.Directory.CreateDirectory(p)
            Return p
        End Get
    End Property
    ''' <summary>The DI API version number (10.00.190 is 1000190).</summary>
    Public ReadOnly Property Version As Integer
        Get
            Return CInt(CompanyDatabase.Setting("COMPANY_VERSION", "1000190"))
        End Get
    End Property

    ''' <summary>Connects to the company database; 0 when it answers, an error code otherwise.</summary>
    Public Function Connect() As Integer
        Try
            Using c = CompanyDatabase.Open()
            End Using
            _connected = True
            SetError(0, "")
            Return 0
        Catch ex As Exception
            _connected = False
            SetError(-1, ex.Message)
            Return -1
        End Try
    End Function

    Public Sub Disconnect()
        _connected = False
    End Sub

    Public ReadOnly Property Connected As Boolean
        Get
            Return _connected
        End Get
    End Property

    ''' <summary>The internal number (OUSR.USERID) of the user who is logged in.</summary>
    Public ReadOnly Property UserSignature As Integer
        Get
            Dim dt = CompanyDatabase.Query("SELECT ""USERID"" FROM ""OUSR"" WHERE ""USER_CODE"" = @p0", UserName)
            If dt.Rows.Count = 0 Then Return 0
            Return CInt(dt.Rows(0)(0))
        End Get
    End Property

    ''' <summary>A cookie for the UI API's Company.GetConnectionContext.</summary>
    Public Function GetContextCookie() As String
        _cookie = Guid.NewGuid().ToString("N")
        Return _cookie
    End Function

    ''' <summary>Takes the login context the UI API handed out for this company's cookie; 0 when it is usable.</summary>
    Public Function SetSboLoginContext(strContext As String) As Integer
        If String.IsNullOrEmpty(strContext) Then
            SetError(-1, "No login context.")
            Return -1
        End If
        Return 0
    End Function

    Public Function GetLastErrorDescription() As String
        Return _lastError
    End Function

    Public Sub GetLastError(ByRef errCode As Integer, ByRef errMsg As String)
        errCode = _lastErrorCode
        errMsg = _lastError
    End Sub

    Friend Sub SetError(code As Integer, message As String)
        _lastErrorCode = code
        _lastError = message
    End Sub

    Public Function GetBusinessObject([Object] As BoObjectTypes) As Object
        Select Case [Object]
            Case BoObjectTypes.BoRecordset : Return New Recordset()
            Case BoObjectTypes.oUserFields : Return New UserFieldsMD(Me)
            Case BoObjectTypes.oUserTables : Return New UserTablesMD(Me)
            Case BoObjectTypes.oBusinessPartners : Return New BusinessPartners(Me)
            Case BoObjectTypes.oUsers : Return New Users(Me)
            Case BoObjectTypes.oFormattedSearches : Return New FormattedSearches(Me)
            Case BoObjectTypes.oUserQueries : Return New UserQueries(Me)
            Case BoObjectTypes.oQueryCategories : Return New QueryCategories(Me)
            Case BoObjectTypes.oInvoices, BoObjectTypes.oCreditNotes, BoObjectTypes.oDeliveryNotes, BoObjectTypes.oReturns,
                 BoObjectTypes.oPurchaseInvoices, BoObjectTypes.oPurchaseCreditNotes, BoObjectTypes.oPurchaseDeliveryNotes, BoObjectTypes.oPurchaseReturns
                Return New Documents(Me, [Object])
        End Select
        Throw New NotSupportedException("Object type " & CInt([Object]) & " is not supported by the DI API stand-in.")
    End Function

    ''' <summary>The user tables ("@" tables) of the company, by name without the "@".</summary>
    Public ReadOnly Property UserTables As UserTables
        Get
            Return New UserTables(Me)
        End Get
    End Property

    Public Function GetCompanyService() As CompanyService
        Return New CompanyService(Me)
    End Function
End Class

''' <summary>The class the DI API creates; the add-on makes it with New.</summary>
Public Class CompanyClass
    Inherits Company
End Class

Public Class CompanyService
    Private ReadOnly _company As Company

    Friend Sub New(company As Company)
        _company = company
    End Sub

    Public Function GetBusinessService(serviceCode As ServiceTypes) As Object
        If serviceCode = ServiceTypes.MessagesService Then Return New MessagesService(_company)
        Throw New NotSupportedException("Service " & CInt(serviceCode) & " is not supported by the DI API stand-in.")
    End Function
End Class
