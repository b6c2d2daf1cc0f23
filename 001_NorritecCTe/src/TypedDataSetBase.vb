''' <summary>
''' Base of the report DataSets' tables (DACTe, CCe): a table named after the add-on's user table,
''' with the typed columns given as name/type pairs.
''' </summary>
Public MustInherit Class TypedTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    Protected Sub New(tableName As String, ParamArray columns() As Object)
        MyBase.New()
        Me.TableName = tableName
        ' columns alternates names and types: each even index holds a column name and the next
        ' index its Type, so ("U_CNPJ", GetType(String), "U_logo", GetType(Byte())) adds two
        ' columns. The array must have an even length, or columns(i + 1) reads past the end.
        For i = 0 To columns.Length - 1 Step 2
            ' CStr turns the name entry into a String, and CType needs the next entry to already
            ' be a Type object.
            Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
        Next
    End Sub

    ''' <summary>
    ''' Lets callers write table(0) and get a TRow without casting. The index is a position in Rows,
    ''' so an index out of range fails in the Rows collection.
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As TRow
        Get
            ' The cast holds only for rows of the TRow class; any other row throws
            ' InvalidCastException.
            Return CType(Rows(index), TRow)
        End Get
    End Property

    ''' <summary>
    ''' DataTable uses this to type the row arrays it builds, such as the one Select returns, as
    ''' TRow.
    ''' </summary>
    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function
End Class

''' <summary>Base of the report DataSets' rows: a NULL column reads as the type's empty value.</summary>
Public MustInherit Class TypedRow
    Inherits DataRow

    ''' <summary>
    ''' The builder comes from the owning table, so rows are created through the table rather than
    ''' directly.
    ''' </summary>
    Protected Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' A stored value of another type is converted, so a column holding the Integer 42 read as
    ''' String gives "42". A Byte() value already matches its target type and is returned as it is.
    ''' </summary>
    Protected Function GetField(Of T)(column As String) As T
        ' A NULL column returns Nothing, which is Nothing for String and Byte() and the default
        ' for value types, such as 0 for Integer. Until a column is set, a new row reads it as
        ' NULL unless the column has its own default value.
        If IsNull(column) Then Return Nothing
        Return CType(Convert.ChangeType(Me(column), GetType(T)), T)
    End Function

    Protected Sub SetField(column As String, value As Object)
        ' Nothing is stored as DBNull, so SetField(column, Nothing) followed by GetField returns
        ' Nothing again.
        Me(column) = If(value, DBNull.Value)
    End Sub
End Class

''' <summary>The issuer row of the report DataSets (DACTe, CCe), filled from the settings.</summary>
Public MustInherit Class EmitRowBase
    Inherits TypedRow

    Protected Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' Each property name is also the column name. A column the table never added makes both get
    ''' and set throw at run time.
    ''' </summary>
    Public Property U_CEP As String
        Get
            Return GetField(Of String)("U_CEP")
        End Get
        Set(value As String)
            SetField("U_CEP", value)
        End Set
    End Property

    Public Property U_CNPJ As String
        Get
            Return GetField(Of String)("U_CNPJ")
        End Get
        Set(value As String)
            SetField("U_CNPJ", value)
        End Set
    End Property

    Public Property U_fone As String
        Get
            Return GetField(Of String)("U_fone")
        End Get
        Set(value As String)
            SetField("U_fone", value)
        End Set
    End Property

    Public Property U_IE As String
        Get
            Return GetField(Of String)("U_IE")
        End Get
        Set(value As String)
            SetField("U_IE", value)
        End Set
    End Property

    Public Property U_nro As String
        Get
            Return GetField(Of String)("U_nro")
        End Get
        Set(value As String)
            SetField("U_nro", value)
        End Set
    End Property

    Public Property U_UF As String
        Get
            Return GetField(Of String)("U_UF")
        End Get
        Set(value As String)
            SetField("U_UF", value)
        End Set
    End Property

    Public Property U_xBairro As String
        Get
            Return GetField(Of String)("U_xBairro")
        End Get
        Set(value As String)
            SetField("U_xBairro", value)
        End Set
    End Property

    Public Property U_xCpl As String
        Get
            Return GetField(Of String)("U_xCpl")
        End Get
        Set(value As String)
            SetField("U_xCpl", value)
        End Set
    End Property

    Public Property U_xFant As String
        Get
            Return GetField(Of String)("U_xFant")
        End Get
        Set(value As String)
            SetField("U_xFant", value)
        End Set
    End Property

    Public Property U_xLgr As String
        Get
            Return GetField(Of String)("U_xLgr")
        End Get
        Set(value As String)
            SetField("U_xLgr", value)
        End Set
    End Property

    Public Property U_xMun As String
        Get
            Return GetField(Of String)("U_xMun")
        End Get
        Set(value As String)
            SetField("U_xMun", value)
        End Set
    End Property

    Public Property U_xNome As String
        Get
            Return GetField(Of String)("U_xNome")
        End Get
        Set(value As String)
            SetField("U_xNome", value)
        End Set
    End Property

    Public Property U_logo As Byte()
        Get
            ' When no logo is stored, the property gives Nothing rather than an empty array.
            Return GetField(Of Byte())("U_logo")
        End Get
        Set(value As Byte())
            SetField("U_logo", value)
        End Set
    End Property
End Class

''' <summary>The SEFAZ receipt row of the report DataSets, with the text the creators compose.</summary>
Public MustInherit Class ReceiptRowBase
    Inherits TypedRow

    Protected Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' The receipt time is kept as text, so the row holds whatever string the creators compose, and
    ''' no date conversion happens here.
    ''' </summary>
    Public Property U_dhRecbto As String
        Get
            Return GetField(Of String)("U_dhRecbto")
        End Get
        Set(value As String)
            SetField("U_dhRecbto", value)
        End Set
    End Property

    Public Property U_DsRecSefaz As String
        Get
            Return GetField(Of String)("U_DsRecSefaz")
        End Get
        Set(value As String)
            SetField("U_DsRecSefaz", value)
        End Set
    End Property

    Public Property U_nRec As String
        Get
            Return GetField(Of String)("U_nRec")
        End Get
        Set(value As String)
            SetField("U_nRec", value)
        End Set
    End Property

    Public Property U_OndeConsultar As String
        Get
            Return GetField(Of String)("U_OndeConsultar")
        End Get
        Set(value As String)
            SetField("U_OndeConsultar", value)
        End Set
    End Property
End Class

''' <summary>A party row (sender, consignee) of the DACTe DataSet, read late bound by the contingency key.</summary>
Public MustInherit Class PartyRowBase
    Inherits TypedRow

    Protected Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' These two properties read and write the same way as the issuer row's, because both rows
    ''' inherit only from TypedRow and share no column properties.
    ''' </summary>
    Public Property U_cMun As String
        Get
            Return GetField(Of String)("U_cMun")
        End Get
        Set(value As String)
            SetField("U_cMun", value)
        End Set
    End Property

    Public Property U_CNPJ As String
        Get
            Return GetField(Of String)("U_CNPJ")
        End Get
        Set(value As String)
            SetField("U_CNPJ", value)
        End Set
    End Property
End Class
