''' <summary>
''' Data of one carta de correção as its report prints it (CCeCreatorBySa fills it). Each table is named as the add-on's user table it is filled from;
''' only the columns that the code reads or writes are typed, the others come with the data.
''' </summary>
<Serializable()>
Partial Public Class CCe
    Inherits DataSet

    ''' <summary>
    ''' The typed properties below find each table by the name its constructor passes to TypedTable,
    ''' so a table must be added here under that exact name, or its getter returns Nothing instead
    ''' of the table.
    ''' </summary>
    Public Sub New()
        DataSetName = "CCe"
        Tables.Add(New __LORLEZA_CTE_IDEDataTable())
        Tables.Add(New __LORLEZA_CTE_EMITDataTable())
        Tables.Add(New __LORLEZA_CTE_EVCCECTEDataTable())
        Tables.Add(New __LORLEZA_CTE_INFCORRECAODataTable())
        Tables.Add(New __LORLEZA_CTE_RETEVECTEDataTable())
    End Sub

    ''' <summary>
    ''' The CType conversion succeeds because the table stored under this name is the typed instance
    ''' added in New. A plain DataTable of the same name would make the conversion throw.
    ''' </summary>
    Public ReadOnly Property __LORLEZA_CTE_IDE As __LORLEZA_CTE_IDEDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_IDE"), __LORLEZA_CTE_IDEDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_EMIT As __LORLEZA_CTE_EMITDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_EMIT"), __LORLEZA_CTE_EMITDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_EVCCECTE As __LORLEZA_CTE_EVCCECTEDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_EVCCECTE"), __LORLEZA_CTE_EVCCECTEDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_INFCORRECAO As __LORLEZA_CTE_INFCORRECAODataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_INFCORRECAO"), __LORLEZA_CTE_INFCORRECAODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_RETEVECTE As __LORLEZA_CTE_RETEVECTEDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_RETEVECTE"), __LORLEZA_CTE_RETEVECTEDataTable)
        End Get
    End Property

    Public Class __LORLEZA_CTE_IDEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_IDERow)

        Public Sub New()
            ' After the table name, the arguments come in pairs of column name and column type.
            ' The accessor names on the row class below must match these spellings.
            MyBase.New("@LORLEZA_CTE_IDE", "U_chCte", GetType(String), "u_Cancelled", GetType(String), "U_tpAmb", GetType(String), "U_logoChCte", GetType(Byte()), "U_MascChCte", GetType(String), "U_qrCode", GetType(Byte()), "U_tpEmis", GetType(String))
        End Sub

        ''' <summary>
        ''' Overriding NewRowFromBuilder makes NewRow and loaded rows come back as
        ''' __LORLEZA_CTE_IDERow. Without it, casts to the typed row would fail.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_IDERow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_IDERow
        Inherits TypedRow

        ''' <summary>
        ''' The constructor is Friend, so new rows come from the table's NewRow rather than from
        ''' code outside this assembly.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each accessor reads and writes through GetField and SetField by column name. The string
        ''' must stay identical to the one declared in the table constructor.
        ''' </summary>
        Public Property U_chCte As String
            Get
                Return GetField(Of String)("U_chCte")
            End Get
            Set(value As String)
                SetField("U_chCte", value)
            End Set
        End Property

        ''' <summary>
        ''' The lowercase "u_" is kept as written, because it has to match the column name declared
        ''' above.
        ''' </summary>
        Public Property u_Cancelled As String
            Get
                Return GetField(Of String)("u_Cancelled")
            End Get
            Set(value As String)
                SetField("u_Cancelled", value)
            End Set
        End Property

        Public Property U_tpAmb As String
            Get
                Return GetField(Of String)("U_tpAmb")
            End Get
            Set(value As String)
                SetField("U_tpAmb", value)
            End Set
        End Property

        ''' <summary>
        ''' The column is declared as Byte(), so the value is read back as raw bytes with no text
        ''' conversion.
        ''' </summary>
        Public Property U_logoChCte As Byte()
            Get
                Return GetField(Of Byte())("U_logoChCte")
            End Get
            Set(value As Byte())
                SetField("U_logoChCte", value)
            End Set
        End Property

        Public Property U_MascChCte As String
            Get
                Return GetField(Of String)("U_MascChCte")
            End Get
            Set(value As String)
                SetField("U_MascChCte", value)
            End Set
        End Property

        Public Property U_qrCode As Byte()
            Get
                Return GetField(Of Byte())("U_qrCode")
            End Get
            Set(value As Byte())
                SetField("U_qrCode", value)
            End Set
        End Property

        Public Property U_tpEmis As String
            Get
                Return GetField(Of String)("U_tpEmis")
            End Get
            Set(value As String)
                SetField("U_tpEmis", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_EMITDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_EMITRow)

        Public Sub New()
            ' Every column except U_logo is String. The row class adds no accessors, so any typed
            ' access to these columns comes from EmitRowBase.
            MyBase.New("@LORLEZA_CTE_EMIT", "U_CEP", GetType(String), "U_CNPJ", GetType(String), "U_fone", GetType(String), "U_IE", GetType(String), "U_nro", GetType(String), "U_UF", GetType(String), "U_xBairro", GetType(String), "U_xCpl", GetType(String), "U_xFant", GetType(String), "U_xLgr", GetType(String), "U_xMun", GetType(String), "U_xNome", GetType(String), "U_logo", GetType(Byte()))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_EMITRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' No properties are declared here. Whatever typed access this row offers is inherited from
    ''' EmitRowBase, which works on the columns declared by the EMIT table constructor.
    ''' </summary>
    Public Class __LORLEZA_CTE_EMITRow
        Inherits EmitRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_EVCCECTEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_EVCCECTERow)

        Public Sub New()
            ' Code is the only typed column, and it is the only field the row class exposes.
            MyBase.New("@LORLEZA_CTE_EVCCECTE", "Code", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_EVCCECTERow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_EVCCECTERow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Code As String
            Get
                Return GetField(Of String)("Code")
            End Get
            Set(value As String)
                SetField("Code", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_INFCORRECAODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_INFCORRECAORow)

        Public Sub New()
            ' Passing only the table name declares no columns, which matches the row class below,
            ' since it has no properties.
            MyBase.New("@LORLEZA_CTE_INFCORRECAO")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_INFCORRECAORow(builder)
        End Function
    End Class

    ''' <summary>
    ''' The class declares no accessors, so any field on a row of this table can only be reached by
    ''' column name.
    ''' </summary>
    Public Class __LORLEZA_CTE_INFCORRECAORow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_RETEVECTEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_RETEVECTERow)

        Public Sub New()
            ' The receipt date-time is declared as String, so it is kept as text and never parsed
            ' as a date in this table.
            MyBase.New("@LORLEZA_CTE_RETEVECTE", "U_dhRecbto", GetType(String), "U_DsRecSefaz", GetType(String), "U_nRec", GetType(String), "U_OndeConsultar", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_RETEVECTERow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Like the EMIT row, this row declares nothing itself and relies on ReceiptRowBase for typed
    ''' access to the columns declared above.
    ''' </summary>
    Public Class __LORLEZA_CTE_RETEVECTERow
        Inherits ReceiptRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

End Class
