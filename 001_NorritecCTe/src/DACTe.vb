''' <summary>
''' Data of one CT-e as the DACTe report prints it (DACTeCreatorBySa fills it). Each table is named as the add-on's user table it is filled from;
''' only the columns that the code reads or writes are typed, the others come with the data.
''' </summary>
<Serializable()>
Partial Public Class DACTe
    Inherits DataSet

    ''' <summary>
    ''' Builds the schema in one go: sets the set's name and adds one typed table per user table, 39
    ''' in all. Adding a second table with a name already in the collection throws
    ''' DuplicateNameException, so each table class must pass a distinct name to its base
    ''' constructor. A new table needs three things kept in step: an Add call here, a read-only
    ''' property below, and the table and row classes.
    ''' </summary>
    Public Sub New()
        ' Stays "DACTe" whatever the tables hold; anything that matches the data by set name
        ' depends on this literal.
        DataSetName = "DACTe"
        ' Tables are added in alphabetical order of their names, matching the properties and
        ' classes below. Nothing in this class relies on that order, since every lookup goes by
        ' name.
        Tables.Add(New __LORLEZA_CTE_AEREODataTable())
        Tables.Add(New __LORLEZA_CTE_AQUAVDataTable())
        Tables.Add(New __LORLEZA_CTE_BALSADataTable())
        Tables.Add(New __LORLEZA_CTE_CARGAESPDataTable())
        Tables.Add(New __LORLEZA_CTE_COMPDataTable())
        Tables.Add(New __LORLEZA_CTE_COMPLDataTable())
        Tables.Add(New __LORLEZA_CTE_DESTDataTable())
        Tables.Add(New __LORLEZA_CTE_DETVAGDataTable())
        Tables.Add(New __LORLEZA_CTE_DET_CONT_LACREDataTable())
        Tables.Add(New __LORLEZA_CTE_DOCORIGDataTable())
        Tables.Add(New __LORLEZA_CTE_EMITDataTable())
        Tables.Add(New __LORLEZA_CTE_ENDERTOMADataTable())
        Tables.Add(New __LORLEZA_CTE_EXPEDDataTable())
        Tables.Add(New __LORLEZA_CTE_FERROENVDataTable())
        Tables.Add(New __LORLEZA_CTE_FERROVDataTable())
        Tables.Add(New __LORLEZA_CTE_ICMSDataTable())
        Tables.Add(New __LORLEZA_CTE_IDEDataTable())
        Tables.Add(New __LORLEZA_CTE_IMP_FEDERALDataTable())
        Tables.Add(New __LORLEZA_CTE_INFGTVEDataTable())
        Tables.Add(New __LORLEZA_CTE_INFMANUDataTable())
        Tables.Add(New __LORLEZA_CTE_INFQDataTable())
        Tables.Add(New __LORLEZA_CTE_INF_OSDataTable())
        Tables.Add(New __LORLEZA_CTE_LACRODODataTable())
        Tables.Add(New __LORLEZA_CTE_MOTODataTable())
        Tables.Add(New __LORLEZA_CTE_MULTIMODALDataTable())
        Tables.Add(New __LORLEZA_CTE_OBSCONTDataTable())
        Tables.Add(New __LORLEZA_CTE_OBSFISCODataTable())
        Tables.Add(New __LORLEZA_CTE_PASSDataTable())
        Tables.Add(New __LORLEZA_CTE_PERCURDataTable())
        Tables.Add(New __LORLEZA_CTE_PREVENTDataTable())
        Tables.Add(New __LORLEZA_CTE_RECEBDataTable())
        Tables.Add(New __LORLEZA_CTE_REMDataTable())
        Tables.Add(New __LORLEZA_CTE_RETEVECTEDataTable())
        Tables.Add(New __LORLEZA_CTE_RODODataTable())
        Tables.Add(New __LORLEZA_CTE_RODO_OSDataTable())
        Tables.Add(New __LORLEZA_CTE_SEGDataTable())
        Tables.Add(New __LORLEZA_CTE_TOMA4DataTable())
        Tables.Add(New __LORLEZA_CTE_VALEPEDDataTable())
        Tables.Add(New __LORLEZA_CTE_VEICDataTable())
    End Sub

    Public ReadOnly Property __LORLEZA_CTE_AEREO As __LORLEZA_CTE_AEREODataTable
        Get
            ' The lookup is by the table name string, which must be spelled exactly as the table's
            ' constructor spells it. DataTableCollection returns Nothing for an unknown name and
            ' CType passes Nothing through, so a misspelling shows up later as a null reference in
            ' the caller, not here.
            Return CType(Tables("@LORLEZA_CTE_AEREO"), __LORLEZA_CTE_AEREODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_AQUAV As __LORLEZA_CTE_AQUAVDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_AQUAV"), __LORLEZA_CTE_AQUAVDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_BALSA As __LORLEZA_CTE_BALSADataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_BALSA"), __LORLEZA_CTE_BALSADataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_CARGAESP As __LORLEZA_CTE_CARGAESPDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_CARGAESP"), __LORLEZA_CTE_CARGAESPDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_COMP As __LORLEZA_CTE_COMPDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_COMP"), __LORLEZA_CTE_COMPDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_COMPL As __LORLEZA_CTE_COMPLDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_COMPL"), __LORLEZA_CTE_COMPLDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_DEST As __LORLEZA_CTE_DESTDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_DEST"), __LORLEZA_CTE_DESTDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_DETVAG As __LORLEZA_CTE_DETVAGDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_DETVAG"), __LORLEZA_CTE_DETVAGDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_DET_CONT_LACRE As __LORLEZA_CTE_DET_CONT_LACREDataTable
        Get
            ' The longest name in the set; the lookup string and the constructor string of
            ' __LORLEZA_CTE_DET_CONT_LACREDataTable must both keep the two inner underscores.
            Return CType(Tables("@LORLEZA_CTE_DET_CONT_LACRE"), __LORLEZA_CTE_DET_CONT_LACREDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_DOCORIG As __LORLEZA_CTE_DOCORIGDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_DOCORIG"), __LORLEZA_CTE_DOCORIGDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_EMIT As __LORLEZA_CTE_EMITDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_EMIT"), __LORLEZA_CTE_EMITDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_ENDERTOMA As __LORLEZA_CTE_ENDERTOMADataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_ENDERTOMA"), __LORLEZA_CTE_ENDERTOMADataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_EXPED As __LORLEZA_CTE_EXPEDDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_EXPED"), __LORLEZA_CTE_EXPEDDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_FERROENV As __LORLEZA_CTE_FERROENVDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_FERROENV"), __LORLEZA_CTE_FERROENVDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_FERROV As __LORLEZA_CTE_FERROVDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_FERROV"), __LORLEZA_CTE_FERROVDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_ICMS As __LORLEZA_CTE_ICMSDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_ICMS"), __LORLEZA_CTE_ICMSDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_IDE As __LORLEZA_CTE_IDEDataTable
        Get
            ' The IDE table carries the most typed columns in the set (14), so this is the
            ' property most callers are likely to go through for identification data.
            Return CType(Tables("@LORLEZA_CTE_IDE"), __LORLEZA_CTE_IDEDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_IMP_FEDERAL As __LORLEZA_CTE_IMP_FEDERALDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_IMP_FEDERAL"), __LORLEZA_CTE_IMP_FEDERALDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_INFGTVE As __LORLEZA_CTE_INFGTVEDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_INFGTVE"), __LORLEZA_CTE_INFGTVEDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_INFMANU As __LORLEZA_CTE_INFMANUDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_INFMANU"), __LORLEZA_CTE_INFMANUDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_INFQ As __LORLEZA_CTE_INFQDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_INFQ"), __LORLEZA_CTE_INFQDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_INF_OS As __LORLEZA_CTE_INF_OSDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_INF_OS"), __LORLEZA_CTE_INF_OSDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_LACRODO As __LORLEZA_CTE_LACRODODataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_LACRODO"), __LORLEZA_CTE_LACRODODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_MOTO As __LORLEZA_CTE_MOTODataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_MOTO"), __LORLEZA_CTE_MOTODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_MULTIMODAL As __LORLEZA_CTE_MULTIMODALDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_MULTIMODAL"), __LORLEZA_CTE_MULTIMODALDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_OBSCONT As __LORLEZA_CTE_OBSCONTDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_OBSCONT"), __LORLEZA_CTE_OBSCONTDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_OBSFISCO As __LORLEZA_CTE_OBSFISCODataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_OBSFISCO"), __LORLEZA_CTE_OBSFISCODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_PASS As __LORLEZA_CTE_PASSDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_PASS"), __LORLEZA_CTE_PASSDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_PERCUR As __LORLEZA_CTE_PERCURDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_PERCUR"), __LORLEZA_CTE_PERCURDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_PREVENT As __LORLEZA_CTE_PREVENTDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_PREVENT"), __LORLEZA_CTE_PREVENTDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_RECEB As __LORLEZA_CTE_RECEBDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_RECEB"), __LORLEZA_CTE_RECEBDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_REM As __LORLEZA_CTE_REMDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_REM"), __LORLEZA_CTE_REMDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_RETEVECTE As __LORLEZA_CTE_RETEVECTEDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_RETEVECTE"), __LORLEZA_CTE_RETEVECTEDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_RODO As __LORLEZA_CTE_RODODataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_RODO"), __LORLEZA_CTE_RODODataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_RODO_OS As __LORLEZA_CTE_RODO_OSDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_RODO_OS"), __LORLEZA_CTE_RODO_OSDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_SEG As __LORLEZA_CTE_SEGDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_SEG"), __LORLEZA_CTE_SEGDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_TOMA4 As __LORLEZA_CTE_TOMA4DataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_TOMA4"), __LORLEZA_CTE_TOMA4DataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_VALEPED As __LORLEZA_CTE_VALEPEDDataTable
        Get
            Return CType(Tables("@LORLEZA_CTE_VALEPED"), __LORLEZA_CTE_VALEPEDDataTable)
        End Get
    End Property

    Public ReadOnly Property __LORLEZA_CTE_VEIC As __LORLEZA_CTE_VEICDataTable
        Get
            ' Last accessor; like the others it does a fresh name lookup on each call rather than
            ' caching, so it reflects any table that is replaced in Tables under the same name.
            Return CType(Tables("@LORLEZA_CTE_VEIC"), __LORLEZA_CTE_VEICDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Every table class follows this shape: derive from TypedTable of its row class, pass the user
    ''' table name (and, for some, column definitions) to the base, and override NewRowFromBuilder.
    ''' </summary>
    Public Class __LORLEZA_CTE_AEREODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_AEREORow)

        ''' <summary>
        ''' Passes only a name, so the table starts with no columns declared in code; its row class
        ''' therefore gets no typed properties.
        ''' </summary>
        Public Sub New()
            MyBase.New("@LORLEZA_CTE_AEREO")
        End Sub

        ''' <summary>
        ''' DataTable calls this whenever it makes a row, whether through NewRow, Rows.Add of values
        ''' or a load, so every row in this table is an __LORLEZA_CTE_AEREORow. Removing the
        ''' override would give plain DataRow objects and break any cast to the row type.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_AEREORow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Adds nothing to TypedRow. Any column of this table has to be read by name through the base
    ''' row.
    ''' </summary>
    Public Class __LORLEZA_CTE_AEREORow
        Inherits TypedRow

        ''' <summary>
        ''' Friend, and it takes a DataRowBuilder, which only a DataTable can supply, so rows are
        ''' made through the table and never constructed directly.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_AQUAVDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_AQUAVRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_AQUAV")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_AQUAVRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_AQUAVRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_BALSADataTable
        Inherits TypedTable(Of __LORLEZA_CTE_BALSARow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_BALSA")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_BALSARow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_BALSARow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_CARGAESPDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_CARGAESPRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_CARGAESP")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_CARGAESPRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_CARGAESPRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_COMPDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_COMPRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_COMP")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_COMPRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_COMPRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_COMPLDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_COMPLRow)

        Public Sub New()
            ' Arguments after the name come in pairs of column name and column type: here 3
            ' arguments give one String column, U_xObs.
            MyBase.New("@LORLEZA_CTE_COMPL", "U_xObs", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_COMPLRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_COMPLRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Reads and writes through GetField and SetField under the same name as the column
        ''' declared by the table constructor; renaming either side alone breaks the link.
        ''' </summary>
        Public Property U_xObs As String
            Get
                Return GetField(Of String)("U_xObs")
            End Get
            Set(value As String)
                SetField("U_xObs", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_DESTDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_DESTRow)

        Public Sub New()
            ' Two String columns, U_cMun and U_CNPJ, exactly the same pair the REM table declares.
            MyBase.New("@LORLEZA_CTE_DEST", "U_cMun", GetType(String), "U_CNPJ", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_DESTRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Inherits PartyRowBase instead of TypedRow and declares no properties here; the REM row
    ''' shares the same base, matching the identical column list of the two tables.
    ''' </summary>
    Public Class __LORLEZA_CTE_DESTRow
        Inherits PartyRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_DETVAGDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_DETVAGRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_DETVAG")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_DETVAGRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_DETVAGRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_DET_CONT_LACREDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_DET_CONT_LACRERow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_DET_CONT_LACRE")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_DET_CONT_LACRERow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_DET_CONT_LACRERow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_DOCORIGDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_DOCORIGRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_DOCORIG")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_DOCORIGRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_DOCORIGRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_EMITDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_EMITRow)

        Public Sub New()
            ' 27 arguments after the name give 13 column pairs: 12 String columns for the issuer's
            ' identity and address fields and one Byte() column, U_logo, holding the logo as raw
            ' bytes rather than a path.
            MyBase.New("@LORLEZA_CTE_EMIT", "U_CEP", GetType(String), "U_CNPJ", GetType(String), "U_fone", GetType(String), "U_IE", GetType(String), "U_nro", GetType(String), "U_UF", GetType(String), "U_xBairro", GetType(String), "U_xCpl", GetType(String), "U_xFant", GetType(String), "U_xLgr", GetType(String), "U_xMun", GetType(String), "U_xNome", GetType(String), "U_logo", GetType(Byte()))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_EMITRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Uses EmitRowBase as its base and adds no members here, so any typed access to the 13 columns
    ''' above goes through that base class.
    ''' </summary>
    Public Class __LORLEZA_CTE_EMITRow
        Inherits EmitRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_ENDERTOMADataTable
        Inherits TypedTable(Of __LORLEZA_CTE_ENDERTOMARow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_ENDERTOMA")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_ENDERTOMARow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_ENDERTOMARow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_EXPEDDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_EXPEDRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_EXPED")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_EXPEDRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_EXPEDRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_FERROENVDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_FERROENVRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_FERROENV")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_FERROENVRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_FERROENVRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_FERROVDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_FERROVRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_FERROV")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_FERROVRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_FERROVRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_ICMSDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_ICMSRow)

        Public Sub New()
            ' One String column, U_CST; the table has no other typed columns.
            MyBase.New("@LORLEZA_CTE_ICMS", "U_CST", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_ICMSRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_ICMSRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Typed as String, so a CST code keeps any leading zero it is stored with.
        ''' </summary>
        Public Property U_CST As String
            Get
                Return GetField(Of String)("U_CST")
            End Get
            Set(value As String)
                SetField("U_CST", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_IDEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_IDERow)

        Public Sub New()
            ' 14 column pairs: nine String, one Date (U_dEmi), three Byte() image columns
            ' (U_logoChCte, U_logoFS, U_qrCode) and two Decimal totals. Each of the 14 has a
            ' matching property on the row class.
            MyBase.New("@LORLEZA_CTE_IDE", "U_chCte", GetType(String), "U_MascFS", GetType(String), "u_Cancelled", GetType(String), "U_tpEmis", GetType(String), "U_modal", GetType(String), "U_tpAmb", GetType(String), "U_dEmi", GetType(Date), "U_logoChCte", GetType(Byte()), "U_logoFS", GetType(Byte()), "U_MascChCte", GetType(String), "U_qrCode", GetType(Byte()), "U_toma", GetType(String), "U_vTotTrib", GetType(Decimal), "U_vTPrest", GetType(Decimal))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_IDERow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Carries one property per declared column; the property type matches the GetType given in the
    ''' table constructor, for example Date for U_dEmi and Decimal for U_vTPrest.
    ''' </summary>
    Public Class __LORLEZA_CTE_IDERow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Read and written by name; the accessor name and the column name are the same string.
        ''' </summary>
        Public Property U_chCte As String
            Get
                Return GetField(Of String)("U_chCte")
            End Get
            Set(value As String)
                SetField("U_chCte", value)
            End Set
        End Property

        Public Property U_MascFS As String
            Get
                Return GetField(Of String)("U_MascFS")
            End Get
            Set(value As String)
                SetField("U_MascFS", value)
            End Set
        End Property

        ''' <summary>
        ''' The column and this property are both spelled with a lowercase "u", unlike the other
        ''' columns; keep that spelling the same in the constructor, here and in GetField and
        ''' SetField.
        ''' </summary>
        Public Property u_Cancelled As String
            Get
                Return GetField(Of String)("u_Cancelled")
            End Get
            Set(value As String)
                SetField("u_Cancelled", value)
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

        Public Property U_modal As String
            Get
                Return GetField(Of String)("U_modal")
            End Get
            Set(value As String)
                SetField("U_modal", value)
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
        ''' Typed as Date to match the Date column declared for U_dEmi; callers that need a time or
        ''' a formatted text must convert it themselves.
        ''' </summary>
        Public Property U_dEmi As Date
            Get
                Return GetField(Of Date)("U_dEmi")
            End Get
            Set(value As Date)
                SetField("U_dEmi", value)
            End Set
        End Property

        ''' <summary>
        ''' Byte() image data; the table holds the bytes themselves, so the row carries the whole
        ''' image in memory.
        ''' </summary>
        Public Property U_logoChCte As Byte()
            Get
                Return GetField(Of Byte())("U_logoChCte")
            End Get
            Set(value As Byte())
                SetField("U_logoChCte", value)
            End Set
        End Property

        Public Property U_logoFS As Byte()
            Get
                Return GetField(Of Byte())("U_logoFS")
            End Get
            Set(value As Byte())
                SetField("U_logoFS", value)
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

        ''' <summary>
        ''' Also Byte(), like the two logo columns, so the QR code travels as image bytes alongside
        ''' them in the same row.
        ''' </summary>
        Public Property U_qrCode As Byte()
            Get
                Return GetField(Of Byte())("U_qrCode")
            End Get
            Set(value As Byte())
                SetField("U_qrCode", value)
            End Set
        End Property

        Public Property U_toma As String
            Get
                Return GetField(Of String)("U_toma")
            End Get
            Set(value As String)
                SetField("U_toma", value)
            End Set
        End Property

        ''' <summary>
        ''' Decimal, matching the column type; using Double here would make GetField and the column
        ''' disagree.
        ''' </summary>
        Public Property U_vTotTrib As Decimal
            Get
                Return GetField(Of Decimal)("U_vTotTrib")
            End Get
            Set(value As Decimal)
                SetField("U_vTotTrib", value)
            End Set
        End Property

        ''' <summary>
        ''' Second Decimal total of the row, declared last in the constructor list; the order of the
        ''' pairs there does not need to follow the order of properties here.
        ''' </summary>
        Public Property U_vTPrest As Decimal
            Get
                Return GetField(Of Decimal)("U_vTPrest")
            End Get
            Set(value As Decimal)
                SetField("U_vTPrest", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_IMP_FEDERALDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_IMP_FEDERALRow)

        Public Sub New()
            ' Five Decimal columns, one per federal tax amount read by the code: COFINS, CSLL,
            ' INSS, IRRF and PIS.
            MyBase.New("@LORLEZA_CTE_IMP_FEDERAL", "U_vCOFINS", GetType(Decimal), "U_vCSLL", GetType(Decimal), "U_vINSS", GetType(Decimal), "U_vIRRF", GetType(Decimal), "U_vPIS", GetType(Decimal))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_IMP_FEDERALRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_IMP_FEDERALRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each of the five amounts has a Decimal property of the same name as its column; none of
        ''' them is computed here, they only pass values through.
        ''' </summary>
        Public Property U_vCOFINS As Decimal
            Get
                Return GetField(Of Decimal)("U_vCOFINS")
            End Get
            Set(value As Decimal)
                SetField("U_vCOFINS", value)
            End Set
        End Property

        Public Property U_vCSLL As Decimal
            Get
                Return GetField(Of Decimal)("U_vCSLL")
            End Get
            Set(value As Decimal)
                SetField("U_vCSLL", value)
            End Set
        End Property

        Public Property U_vINSS As Decimal
            Get
                Return GetField(Of Decimal)("U_vINSS")
            End Get
            Set(value As Decimal)
                SetField("U_vINSS", value)
            End Set
        End Property

        Public Property U_vIRRF As Decimal
            Get
                Return GetField(Of Decimal)("U_vIRRF")
            End Get
            Set(value As Decimal)
                SetField("U_vIRRF", value)
            End Set
        End Property

        Public Property U_vPIS As Decimal
            Get
                Return GetField(Of Decimal)("U_vPIS")
            End Get
            Set(value As Decimal)
                SetField("U_vPIS", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_INFGTVEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_INFGTVERow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_INFGTVE")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_INFGTVERow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_INFGTVERow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_INFMANUDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_INFMANURow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_INFMANU")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_INFMANURow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_INFMANURow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_INFQDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_INFQRow)

        Public Sub New()
            ' Five Decimal quantity columns, one per unit suffix in the names: KG, L, M3, MMBTU
            ' and UN. All are declared, so a row can carry any of the five.
            MyBase.New("@LORLEZA_CTE_INFQ", "U_qCargaKG", GetType(Decimal), "U_qCargaL", GetType(Decimal), "U_qCargaM3", GetType(Decimal), "U_qCargaMMBTU", GetType(Decimal), "U_qCargaUN", GetType(Decimal))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_INFQRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_INFQRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Same pattern for each of the five quantities: a Decimal property reading and writing the
        ''' column of the same name.
        ''' </summary>
        Public Property U_qCargaKG As Decimal
            Get
                Return GetField(Of Decimal)("U_qCargaKG")
            End Get
            Set(value As Decimal)
                SetField("U_qCargaKG", value)
            End Set
        End Property

        Public Property U_qCargaL As Decimal
            Get
                Return GetField(Of Decimal)("U_qCargaL")
            End Get
            Set(value As Decimal)
                SetField("U_qCargaL", value)
            End Set
        End Property

        Public Property U_qCargaM3 As Decimal
            Get
                Return GetField(Of Decimal)("U_qCargaM3")
            End Get
            Set(value As Decimal)
                SetField("U_qCargaM3", value)
            End Set
        End Property

        Public Property U_qCargaMMBTU As Decimal
            Get
                Return GetField(Of Decimal)("U_qCargaMMBTU")
            End Get
            Set(value As Decimal)
                SetField("U_qCargaMMBTU", value)
            End Set
        End Property

        Public Property U_qCargaUN As Decimal
            Get
                Return GetField(Of Decimal)("U_qCargaUN")
            End Get
            Set(value As Decimal)
                SetField("U_qCargaUN", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_INF_OSDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_INF_OSRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_INF_OS")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_INF_OSRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_INF_OSRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_LACRODODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_LACRODORow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_LACRODO")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_LACRODORow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_LACRODORow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_MOTODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_MOTORow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_MOTO")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_MOTORow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_MOTORow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_MULTIMODALDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_MULTIMODALRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_MULTIMODAL")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_MULTIMODALRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_MULTIMODALRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_OBSCONTDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_OBSCONTRow)

        Public Sub New()
            ' Six String columns, including Code and Name without the "U_" prefix that every other
            ' typed column in the set has; U_DocEntry is typed as String here too, not as a
            ' number.
            MyBase.New("@LORLEZA_CTE_OBSCONT", "Code", GetType(String), "Name", GetType(String), "U_DocEntry", GetType(String), "U_ObjType", GetType(String), "U_xCampo", GetType(String), "U_xTexto", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_OBSCONTRow(builder)
        End Function

        ''' <summary>
        ''' The only table in the set with a typed factory; NewRow goes through NewRowFromBuilder
        ''' above, which is what makes the CType to __LORLEZA_CTE_OBSCONTRow succeed.
        ''' </summary>
        Public Function New__LORLEZA_CTE_OBSCONTRow() As __LORLEZA_CTE_OBSCONTRow
            ' The new row is detached: it belongs to the table's schema but is not in Rows until
            ' Add__LORLEZA_CTE_OBSCONTRow is called, and its columns hold their defaults until
            ' set.
            Return CType(NewRow(), __LORLEZA_CTE_OBSCONTRow)
        End Function

        ''' <summary>
        ''' Companion to the factory; a row made by another table, or one already added, makes
        ''' Rows.Add throw, so pass only a fresh row from New__LORLEZA_CTE_OBSCONTRow.
        ''' </summary>
        Public Sub Add__LORLEZA_CTE_OBSCONTRow(row As __LORLEZA_CTE_OBSCONTRow)
            Rows.Add(row)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_OBSCONTRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Code and Name are the only properties in the set without the "U_" prefix, matching the
        ''' column names declared for this table.
        ''' </summary>
        Public Property Code As String
            Get
                Return GetField(Of String)("Code")
            End Get
            Set(value As String)
                SetField("Code", value)
            End Set
        End Property

        Public Property Name As String
            Get
                Return GetField(Of String)("Name")
            End Get
            Set(value As String)
                SetField("Name", value)
            End Set
        End Property

        ''' <summary>
        ''' A String property, matching the String column declared for U_DocEntry; callers comparing
        ''' it to a numeric entry must convert.
        ''' </summary>
        Public Property U_DocEntry As String
            Get
                Return GetField(Of String)("U_DocEntry")
            End Get
            Set(value As String)
                SetField("U_DocEntry", value)
            End Set
        End Property

        Public Property U_ObjType As String
            Get
                Return GetField(Of String)("U_ObjType")
            End Get
            Set(value As String)
                SetField("U_ObjType", value)
            End Set
        End Property

        Public Property U_xCampo As String
            Get
                Return GetField(Of String)("U_xCampo")
            End Get
            Set(value As String)
                SetField("U_xCampo", value)
            End Set
        End Property

        Public Property U_xTexto As String
            Get
                Return GetField(Of String)("U_xTexto")
            End Get
            Set(value As String)
                SetField("U_xTexto", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_OBSFISCODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_OBSFISCORow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_OBSFISCO")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_OBSFISCORow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_OBSFISCORow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_PASSDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_PASSRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_PASS")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_PASSRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_PASSRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_PERCURDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_PERCURRow)

        Public Sub New()
            ' One String column, U_xUFPer; a route with several states would arrive as several
            ' rows of this table.
            MyBase.New("@LORLEZA_CTE_PERCUR", "U_xUFPer", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_PERCURRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_PERCURRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Only typed member of the row; the name matches the single column declared in the table
        ''' constructor.
        ''' </summary>
        Public Property U_xUFPer As String
            Get
                Return GetField(Of String)("U_xUFPer")
            End Get
            Set(value As String)
                SetField("U_xUFPer", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_PREVENTDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_PREVENTRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_PREVENT")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_PREVENTRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_PREVENTRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_RECEBDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_RECEBRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_RECEB")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_RECEBRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_RECEBRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_REMDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_REMRow)

        Public Sub New()
            ' Same two String columns as the DEST table, declared in the same order.
            MyBase.New("@LORLEZA_CTE_REM", "U_cMun", GetType(String), "U_CNPJ", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_REMRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' PartyRowBase again, like the DEST row; a change in that base affects both tables at once.
    ''' </summary>
    Public Class __LORLEZA_CTE_REMRow
        Inherits PartyRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_RETEVECTEDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_RETEVECTERow)

        Public Sub New()
            ' Four String columns, including U_dhRecbto, which is declared as String rather than
            ' Date, so its text is carried as it is.
            MyBase.New("@LORLEZA_CTE_RETEVECTE", "U_dhRecbto", GetType(String), "U_DsRecSefaz", GetType(String), "U_nRec", GetType(String), "U_OndeConsultar", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_RETEVECTERow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Only row in the set that derives from ReceiptRowBase; it adds no members of its own for the
    ''' four columns above.
    ''' </summary>
    Public Class __LORLEZA_CTE_RETEVECTERow
        Inherits ReceiptRowBase

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_RODODataTable
        Inherits TypedTable(Of __LORLEZA_CTE_RODORow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_RODO")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_RODORow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_RODORow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_RODO_OSDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_RODO_OSRow)

        Public Sub New()
            ' Two String columns, U_CNPJ and U_CPF, both typed here so either can be set or read
            ' on the same row.
            MyBase.New("@LORLEZA_CTE_RODO_OS", "U_CNPJ", GetType(String), "U_CPF", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_RODO_OSRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_RODO_OSRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Returns whatever GetField gives for the column; the class does not check that only one
        ''' of U_CNPJ and U_CPF is filled.
        ''' </summary>
        Public Property U_CNPJ As String
            Get
                Return GetField(Of String)("U_CNPJ")
            End Get
            Set(value As String)
                SetField("U_CNPJ", value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as U_CNPJ, reading and writing the String column declared in the table
        ''' constructor.
        ''' </summary>
        Public Property U_CPF As String
            Get
                Return GetField(Of String)("U_CPF")
            End Get
            Set(value As String)
                SetField("U_CPF", value)
            End Set
        End Property
    End Class

    Public Class __LORLEZA_CTE_SEGDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_SEGRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_SEG")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_SEGRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_SEGRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_TOMA4DataTable
        Inherits TypedTable(Of __LORLEZA_CTE_TOMA4Row)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_TOMA4")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_TOMA4Row(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_TOMA4Row
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class __LORLEZA_CTE_VALEPEDDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_VALEPEDRow)

        Public Sub New()
            MyBase.New("@LORLEZA_CTE_VALEPED")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_VALEPEDRow(builder)
        End Function
    End Class

    Public Class __LORLEZA_CTE_VALEPEDRow
        Inherits TypedRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    ''' <summary>
    ''' Last table class; like the other name-only tables it declares no columns in code.
    ''' </summary>
    Public Class __LORLEZA_CTE_VEICDataTable
        Inherits TypedTable(Of __LORLEZA_CTE_VEICRow)

        Public Sub New()
            ' The name must stay "@LORLEZA_CTE_VEIC" to match both the property lookup above and
            ' the Add call in the DACTe constructor.
            MyBase.New("@LORLEZA_CTE_VEIC")
        End Sub

        ''' <summary>
        ''' As with every table here, this override is what makes loaded or new rows
        ''' __LORLEZA_CTE_VEICRow objects.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New __LORLEZA_CTE_VEICRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' No typed properties; columns of this table are reached by name through the base row.
    ''' </summary>
    Public Class __LORLEZA_CTE_VEICRow
        Inherits TypedRow

        ''' <summary>
        ''' Friend like every row constructor in the set, so only a table can create these rows.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

End Class
