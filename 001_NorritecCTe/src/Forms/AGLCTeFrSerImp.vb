' Edits the CT-e identification totals and ICMS data of one business document in an SAP Business
' One form opened from the main CT-e form. Show and Reload run the same chain: they load three DB
' data sources filtered by the document's DocEntry and object code, bind them to edit fields, fill
' the CST combo once and build the components grid. When the ICMS or ICMS UF DEST table has no row
' for the document, a row is prefilled from the document's taxes and kept in memory only. The
' update button validates and saves the three tables in order, reloads the parent form and then
' reloads this one. The button caption doubles as the pending-changes flag: "Atualizar" while
' edits wait and "OK" once they are saved.
Imports B1.Forms.Adapters
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Forms
''' <summary>
''' Shares its fields with the grid part of the class: _DtComp and _ItemGridComp are declared with
''' the grid code and used here by DisposeFRM and the right-click handler.
''' </summary>
Public Class AGLCTeFrSerImp
    Inherits FormAdapter

    ''' <summary>
    ''' Settings looked up by the document's BPL_IDAssignedToInvoice on each Show and Reload. Its
    ''' SemValidar flag turns off validation in the three save methods, and
    ''' NomeCampoRepresentaCreditoPresumidoINV4 is passed to the tax query.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    ''' <summary>
    ''' Set to the current version while loading, then replaced by the document's own version in
    ''' SetDataSourceIde; SaveIde hands it to CrudIde.Validate.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion
    ''' <summary>
    ''' The document being edited; every filter, prefill and observation row is keyed by its
    ''' DocEntry and DocObjectCodeEx.
    ''' </summary>
    Private _Doc As Documents
    ''' <summary>
    ''' Kept only so it can be handed back to the parent form's Reload after a save.
    ''' </summary>
    Private _DocFormType As Integer
    ''' <summary>
    ''' The calling form, reloaded after every successful update so that it shows the saved values.
    ''' </summary>
    Private _FrmCte As LORLEZAFrmCTeIde

    ''' <summary>
    ''' Cached filter on U_DocEntry and U_ObjType shared by all three data sources. Reload and
    ''' DisposeFRM clear it so it is rebuilt for the next document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Identification row of the document. It must be queried first: the ICMS loader reads its UF
    ''' fields, and the UF DEST loader and the grid skip their work when it has no row.
    ''' </summary>
    Private _DsIde As DBDataSource
    Private _DsICMS As DBDataSource
    Private _DsICMS_UFDEST As DBDataSource

    Public Sub New()

        ' Essa chamada é exigida pelo Windows Form Designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().

    End Sub

    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' The current document, read by SetDataSourceIde for the version lookup; Reload replaces it.
    ''' </summary>
    Public ReadOnly Property DocPublic As Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' Opens the form for a document. MyBase.Show comes first so that SBOForm exists before data
    ''' sources are added to it. The form stays frozen until the Finally, so fields are not seen
    ''' binding one by one. Errors only reach the status bar, and the form stays open with whatever
    ''' had loaded.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, Doc As Documents, DocFormType As Integer)

        Try

            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType

            ' Loaded before the data sources because the ICMS prefill passes one of its fields to
            ' the tax query.
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            ' Assigning the WithEvents field hooks the item, right-click and menu handlers below;
            ' until this line runs, those events are not handled.
            _Application = SBOApplication

            ' The order matters: the data sources must exist before SetDataSources binds fields to
            ' them, and the grid reads the identification row loaded here.
            LoadDataSources()
            SetDataSources()
            ' False adds the CST combo values; the combo keeps them for the life of the form.
            AddValidValuesCombos(False)
            LoadGrids()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Points the open form at another document, or refreshes the same one, without recreating the
    ''' form or re-hooking the application events.
    ''' </summary>
    Public Sub Reload(ByRef Doc As Documents, DocFormType As Integer)

        Try

            SBOForm.Freeze(True)

            ' Dropping the cached filter forces GetConditionsDoc to build new conditions with the
            ' new DocEntry and object code. Without it the data sources would keep querying the
            ' previous document.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType

            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            LoadDataSources()
            SetDataSources()
            ' True skips adding the CST values, which are already in the combo from Show, so they
            ' are not added a second time.
            AddValidValuesCombos(True)
            LoadGrids()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Each loader handles one table; the ICMS and UF DEST loaders rely on the identification
    ''' loader having run first.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceICMS()
        LoadDataSourceICMS_UFDEST()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceICMS()
        SetDataSourceICMS_UFDEST()
    End Sub

    Private Sub AddValidValuesCombos(Reload As Boolean)
        If Not Reload Then
            AddValidValuesCST()
        End If
    End Sub

    Private Sub LoadGrids()
        ' False leaves the update button caption alone, so loading by itself does not mark the
        ' form as changed.
        LoadGridComp(False)

    End Sub

    ''' <summary>
    ''' Builds the filter once per document: U_DocEntry equals the document entry AND U_ObjType
    ''' equals its object code. For DocEntry 512, for example, the first condition compares
    ''' U_DocEntry with the text "512".
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.ConditionsClass

            With _ConditionsDoc.Add()
                .Alias = "U_DocEntry"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = CStr(_Doc.DocEntry)
                ' The relationship set on the first condition is what joins it to the next one.
                .Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            End With

            With _ConditionsDoc.Add()
                .Alias = "U_ObjType"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = CStr(_Doc.DocObjectCodeEx)
            End With
        End If

        Return _ConditionsDoc
    End Function

#Region "Ide"

    ''' <summary>
    ''' Adds the data source only on the first load; later loads reuse it and just requery. Through
    ''' GetConditionsDoc it builds the cached filter that the ICMS and UF DEST loaders use directly,
    ''' so it must run before them.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(GetConditionsDoc)

        ' Provisional value; SetDataSourceIde overwrites it with the document-specific version
        ' right after loading.
        _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion
    End Sub

    ''' <summary>
    ''' Binds only the four totals fields of the identification table. The other columns are loaded
    ''' and saved through the data source without a field on this form.
    ''' </summary>
    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(DocPublic.DocEntry, DocPublic.DocObjectCodeEx)

        txt250.DataBind.SetBound(True, _DsIde.TableName, "U_vTPrest")
        txt251.DataBind.SetBound(True, _DsIde.TableName, "U_vRec")
        txt270.DataBind.SetBound(True, _DsIde.TableName, "U_vTotTrib")
        txt271.DataBind.SetBound(True, _DsIde.TableName, "U_infAdFisco")
    End Sub

    ''' <summary>
    ''' Column names and .NET types that CrudIde uses for the identification row. The trailing flag
    ''' is True only for U_DocEntry and U_ObjType, the two columns that the document filter matches
    ''' on.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim Retorno As New List(Of CrudUserTable.FieldType)

        Retorno.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        Retorno.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        Retorno.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        Retorno.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Retorno.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        'Serv & Imp
        Retorno.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))

        Retorno.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))

        'Carga
        Retorno.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))

        'Observações
        Retorno.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))

        'Outros
        Retorno.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        Retorno.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return Retorno
    End Function

#End Region

#Region "ICMS"
    ''' <summary>
    ''' Loads the ICMS row, or prefills one when none exists. It passes _ConditionsDoc directly
    ''' instead of calling GetConditionsDoc, so LoadDataSourceIde must already have built the
    ''' filter.
    ''' </summary>
    Private Sub LoadDataSourceICMS()
        If _DsICMS Is Nothing Then
            _DsICMS = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS")
        End If

        _DsICMS.Query(_ConditionsDoc)

        ' No stored row: a new row keyed to the document is inserted in memory only, and nothing
        ' is written until the update button is pressed.
        If _DsICMS.Size = 0 Then

            _DsICMS.InsertRecord(0)
            _DsICMS.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsICMS.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            ' Takes the last two characters of the CST code on the document's current line; for
            ' example, a code ending in "20" gives "20".
            Dim CST As String = Strings.Right(_Doc.Lines.CSTCode, 2)
            Dim PercRedBC As String = ""
            Dim ValorBC As String = ""
            Dim Aliq As String = ""
            Dim ValorImp As String = ""
            Dim ValorCredOut As String = ""

            ' Origin and destination UF come from the identification row loaded just before; they
            ' decide the RJ case below.
            Dim UFIni As String = _DsIde.GetValue("U_UFIni", 0).Trim
            Dim UFFim As String = _DsIde.GetValue("U_UFFim", 0).Trim

            ' With an empty CST every tax value stays empty and only the key fields are set.
            If Not String.IsNullOrEmpty(CST) Then

                Using DtTaxes As System.Data.DataTable = Controllers.DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)

                    If DtTaxes.Rows.Count > 0 Then

                        ' A substring test against the listed codes; other codes, such as "40" or
                        ' "51", leave the tax values empty.
                        If "00,20,60,80,81,90".IndexOf(CST) <> -1 Then

                            ' Values are taken only when exactly one row of the three ICMS types
                            ' exists. With none or several, the fields stay empty for the user to
                            ' pick a row from the tax zoom.
                            Dim drs As DataRow() = DtTaxes.Select("[Tipo de Imposto]='ICMS' or [Tipo de Imposto]='ICMS-ST' or [Tipo de Imposto]='ICMS Dif'")

                            If drs.Length = 1 Then

                                ' FormatNumber uses the current culture, and the two Replace calls
                                ' turn its output into a dot-decimal string without grouping. With
                                ' "." grouping and "," decimals, 1234.5 at four places becomes
                                ' "1.234,5000", then "1234,5000", then "1234.5000".
                                PercRedBC = FormatNumber(drs(0).Item("Percentual de redução BC"), 4).Replace(".", "").Replace(",", ".")
                                ValorBC = FormatNumber(drs(0).Item("Valor da BC"), 2).Replace(".", "").Replace(",", ".")
                                Aliq = FormatNumber(drs(0).Item("Alíquota"), 4).Replace(".", "").Replace(",", ".")
                                ValorImp = FormatNumber(drs(0).Item("Valor do Imposto"), 2).Replace(".", "").Replace(",", ".")
                                ValorCredOut = FormatNumber(drs(0).Item("Crédito Outorgado/Presumido"), 2).Replace(".", "").Replace(",", ".")

                            End If

                            ' When both UFs are RJ and there is exactly one ICMS-FCP row, the FCP
                            ' rate and amount are added to the ICMS ones. For example, rates 18
                            ' and 2 give "20.0000", and amounts 180 and 20 give "200.0000"; in
                            ' this case the amount keeps four decimal places instead of two.
                            If UFIni = "RJ" And UFFim = "RJ" Then

                                Dim drsFCP As DataRow() = DtTaxes.Select("[Tipo de Imposto]='ICMS-FCP'")

                                If drsFCP.Length = 1 AndAlso drs.Length = 1 Then

                                    Dim tmpAliq = drs(0).Item("Alíquota") + drsFCP(0).Item("Alíquota")
                                    Dim tmpValorImp = drs(0).Item("Valor do Imposto") + drsFCP(0).Item("Valor do Imposto")

                                    Aliq = FormatNumber(tmpAliq, 4).Replace(".", "").Replace(",", ".")
                                    ValorImp = FormatNumber(tmpValorImp, 4).Replace(".", "").Replace(",", ".")

                                End If

                            End If

                        End If

                    End If
                End Using
            End If

            ' All six columns are written even when empty, so the prefilled row always has every
            ' value set.
            _DsICMS.SetValue("U_CST", 0, CST)
            _DsICMS.SetValue("U_pRedBC", 0, PercRedBC)
            _DsICMS.SetValue("U_vBC", 0, ValorBC)
            _DsICMS.SetValue("U_pICMS", 0, Aliq)
            _DsICMS.SetValue("U_vICMS", 0, ValorImp)
            _DsICMS.SetValue("U_vCred", 0, ValorCredOut)

            ' Marks the form as pending because the prefilled row exists only in memory.
            btnUP.SBOButton.Caption = "Atualizar"

        End If

        ' Runs on every load so that the enabled fields match the CST, whether it came from the
        ' table or from the prefill.
        ValidateCST()

    End Sub

    ''' <summary>
    ''' Binds the six ICMS edit fields; txt290 is the CST combo filled by AddValidValuesCST.
    ''' </summary>
    Private Sub SetDataSourceICMS()
        txt290.DataBind.SetBound(True, _DsICMS.TableName, "U_CST")
        txt291.DataBind.SetBound(True, _DsICMS.TableName, "U_pRedBC")
        txt292.DataBind.SetBound(True, _DsICMS.TableName, "U_vBC")
        txt293.DataBind.SetBound(True, _DsICMS.TableName, "U_pICMS")
        txt294.DataBind.SetBound(True, _DsICMS.TableName, "U_vICMS")
        txt295.DataBind.SetBound(True, _DsICMS.TableName, "U_vCred")

    End Sub

    Private Function GetFieldsMapICMS() As List(Of CrudUserTable.FieldType)
        Dim Retorno As New List(Of CrudUserTable.FieldType)

        Retorno.Add(New CrudUserTable.FieldType("U_CST", GetType(String), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pRedBC", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vBC", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pICMS", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vICMS", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vCred", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Retorno.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return Retorno
    End Function

    ''' <summary>
    ''' Fills the CST combo and is called only from Show, because the values persist in the combo.
    ''' ValidateCST has branches for the 00 to 90 codes, while 40, 41, 51 and SN fall to its default
    ''' branch.
    ''' </summary>
    Private Sub AddValidValuesCST()
        txt290.SBOComboBox.ValidValues.Add("00", "Tributação normal ICMS")
        txt290.SBOComboBox.ValidValues.Add("20", "Tributação com BC reduzida do ICMS")
        txt290.SBOComboBox.ValidValues.Add("40", "ICMS isenção")
        txt290.SBOComboBox.ValidValues.Add("41", "ICMS não tributada")
        txt290.SBOComboBox.ValidValues.Add("51", "ICMS diferido")
        txt290.SBOComboBox.ValidValues.Add("60", "ICMS cobrado anteriormente por ST")
        txt290.SBOComboBox.ValidValues.Add("80", "ICMS atribuído ao tomador/3º por ST - CST(90)")
        txt290.SBOComboBox.ValidValues.Add("81", "ICMS devido à outra UF - CST(90)")
        txt290.SBOComboBox.ValidValues.Add("90", "ICMS outros")
        txt290.SBOComboBox.ValidValues.Add("SN", "Contribuiente do Simples Nacional")
    End Sub

#End Region

#Region "ICMS_UFDEST"

    ''' <summary>
    ''' Loads the ICMS UF DEST row, or prefills one from the document's UF DEST taxes. When the
    ''' identification table has no row, it returns before querying and leaves the data source as it
    ''' was.
    ''' </summary>
    Private Sub LoadDataSourceICMS_UFDEST()
        If _DsICMS_UFDEST Is Nothing Then
            _DsICMS_UFDEST = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS_UFDEST")
        End If

        If _DsIde.Size = 0 Then
            Return
        End If

        ' Like the ICMS loader, it uses the cached filter built by LoadDataSourceIde.
        _DsICMS_UFDEST.Query(_ConditionsDoc)

        If _DsICMS_UFDEST.Size = 0 Then

            _DsICMS_UFDEST.InsertRecord(0)
            _DsICMS_UFDEST.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsICMS_UFDEST.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            Dim vBCUFFim As String = ""
            Dim pFCPUFFim As String = ""
            Dim pICMSUFFim As String = ""
            Dim pICMSInter As String = ""
            Dim pICMSInterPart As String = ""
            Dim vFCPUFFim As String = ""
            Dim vICMSUFFim As String = ""
            Dim vICMSUFIni As String = ""

            Dim SalvaObs As Boolean = False

            Using tmpDt As System.Data.DataTable = Controllers.DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)

                If tmpDt IsNot Nothing AndAlso tmpDt.Rows.Count > 0 Then

                    'Verifica se não é nota tipo DIFAL
                    Dim drs As DataRow() = tmpDt.Select("[VL_FCP_ICMSUFDEST] > 0")

                    ' Only the first row with an FCP amount above zero is used. With none, all
                    ' eight values stay empty and no observation is written.
                    If drs.Length > 0 Then

                        ' Uses the same culture conversion as the ICMS loader, with the base and
                        ' amounts at two decimals and the rates at four; for example, 1500 becomes
                        ' "1500.00".
                        vBCUFFim = FormatNumber(drs(0).Item("VL_BC_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                        pFCPUFFim = FormatNumber(drs(0).Item("PER_FCP_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        pICMSUFFim = FormatNumber(drs(0).Item("PER_IUFDEST_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")

                        pICMSInter = FormatNumber(drs(0).Item("PER_UFENV_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        pICMSInterPart = FormatNumber(drs(0).Item("PER_PPART_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")

                        vFCPUFFim = FormatNumber(drs(0).Item("VL_FCP_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                        vICMSUFFim = FormatNumber(drs(0).Item("VL_DEST_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                        vICMSUFIni = FormatNumber(drs(0).Item("VL_REM_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")

                        ' Flags that a DIFAL value was found, so its text is stored as an
                        ' observation once the row is filled.
                        SalvaObs = True

                    End If
                End If

            End Using


            _DsICMS_UFDEST.SetValue("U_vBCUFFim", 0, vBCUFFim)
            _DsICMS_UFDEST.SetValue("U_pFCPUFFim", 0, pFCPUFFim)
            _DsICMS_UFDEST.SetValue("U_pICMSUFFim", 0, pICMSUFFim)
            _DsICMS_UFDEST.SetValue("U_pICMSInter", 0, pICMSInter)
            _DsICMS_UFDEST.SetValue("U_pICMSInterPart", 0, pICMSInterPart)
            _DsICMS_UFDEST.SetValue("U_vFCPUFFim", 0, vFCPUFFim)
            _DsICMS_UFDEST.SetValue("U_vICMSUFFim", 0, vICMSUFFim)
            _DsICMS_UFDEST.SetValue("U_vICMSUFIni", 0, vICMSUFIni)

            ' Must come after the SetValue calls, because GetDescrDifal reads the amounts back
            ' from this data source. This writes to the observation table while loading, before
            ' the user saves anything.
            If SalvaObs Then
                SaveObsICMSUFDest()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only seven fields are bound; U_pICMSInterPart is filled and saved but has no field on this
    ''' form.
    ''' </summary>
    Private Sub SetDataSourceICMS_UFDEST()
        txtBCUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vBCUFFim")
        txtAliqUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSUFFim")
        txtAliqInt.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSInter")
        txtVPUFR.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFIni")
        txtVPUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFFim")
        txtPFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pFCPUFFim")
        txtVFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vFCPUFFim")
    End Sub

    ''' <summary>
    ''' Column map for CrudICMS_UFDEST; as in the other maps, only the two document key columns
    ''' carry True.
    ''' </summary>
    Private Function GetFieldsMapICMS_UFDEST() As List(Of CrudUserTable.FieldType)
        Dim Retorno As New List(Of CrudUserTable.FieldType)

        Retorno.Add(New CrudUserTable.FieldType("U_vBCUFFim", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pFCPUFFim", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pICMSUFFim", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pICMSInter", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_pICMSInterPart", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vFCPUFFim", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vICMSUFFim", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_vICMSUFIni", GetType(Double), False))
        Retorno.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Retorno.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Retorno
    End Function

    ''' <summary>
    ''' Runs the stored query with {0} as the DocEntry, {1} the object code and {2} the field
    ''' description. It returns the first column of the first row, or "" when the query returns
    ''' nothing. The recordset is released in the Finally, including on the early return.
    ''' </summary>
    Private Function Get_CTE_OBSCONT_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String

        Try
            Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_OBSCONT_Code.R"), DocEntry, ObjType, DescrXCampo)

            Dim Rs As Recordset = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)

            Try
                Rs.DoQuery(sql)

                If Rs.EoF Then
                    Return ""
                End If

                Return Rs.Fields.Item(0).Value
            Finally
                Helpers.ComObjectHelper.Release(Rs)
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same shape as Get_CTE_OBSCONT_Code, but runs its own stored query.
    ''' </summary>
    Private Function Get_CTE_INFNFE_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String

        Try
            Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNFE_Code.R"), DocEntry, ObjType, DescrXCampo)

            Dim Rs As Recordset = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)

            Rs.DoQuery(sql)

            If Rs.EoF Then
                Return ""
            End If

            Return Rs.Fields.Item(0).Value
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds the DIFAL text from the stored amounts. The values are held with "." decimals, so "."
    ''' is turned back into "," before FormatNumber parses them. With a comma-decimal culture,
    ''' "120.00", "24.00" and "0.00" produce "DIFAL da UF destino R$120,00 + FCP R$24,00; DIFAL da
    ''' UF Origem R$0,00."
    ''' </summary>
    Private Function GetDescrDifal() As String
        Dim Retorno As String = String.Format("Valores totais do ICMS Interestadual: DIFAL da UF destino R${0} + FCP R${1}; DIFAL da UF Origem R${2}.",
                                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vICMSUFFim", 0).Replace(".", ","), 2),
                                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vFCPUFFim", 0).Replace(".", ","), 2),
                                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vICMSUFIni", 0).Replace(".", ","), 2))
        Return Retorno
    End Function

    ''' <summary>
    ''' Adds or updates one observation row per document for the "ICMS UF Dest" field. It is skipped
    ''' when the document has no entry yet or no object code.
    ''' </summary>
    Private Sub SaveObsICMSUFDest()

        If _Doc.DocEntry > 0 AndAlso Not String.IsNullOrEmpty(_Doc.DocObjectCodeEx) Then
            Dim xCampo As String = "ICMS UF Dest"
            Dim UserTableName As String = "LORLEZA_CTE_OBSCONT"

            Dim cteObsCont As UserTable = Controllers.UserTableController.GetUserTable(UserTableName, Nothing)
            ' The code of an existing observation for this document and field, if any; exist then
            ' decides between updating that row and adding a new one.
            Dim Code As String = Get_CTE_OBSCONT_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, xCampo)
            Dim exist As Boolean = cteObsCont.GetByKey(Code)
            Dim xTexto As String = GetDescrDifal()

            If Not exist Then
                ' The new code is the highest existing code plus one, left-padded to eight digits;
                ' for example, 41 becomes "00000042". Name mirrors Code.
                cteObsCont.Code = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_OBSCONT") + 1).ToString.PadLeft(8, "0"c)
                cteObsCont.Name = cteObsCont.Code
            End If

            ' The key and text fields are set on both paths, so an update rewrites the text with
            ' the current amounts.
            cteObsCont.UserFields.Fields.Item("U_XCampo").Value = xCampo
            cteObsCont.UserFields.Fields.Item("U_xTexto").Value = xTexto
            cteObsCont.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
            cteObsCont.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx

            ' A failed Add or Update raises the company's last error text, which reaches the catch
            ' in Show, Reload or the update button.
            If Not exist Then
                If cteObsCont.Add <> 0 Then
                    Throw New Exception(SBOCompany.GetLastErrorDescription)
                End If
            Else
                If cteObsCont.Update <> 0 Then
                    Throw New Exception(SBOCompany.GetLastErrorDescription)
                End If
            End If
        End If

    End Sub

#End Region

#Region "Fechamento do formulário"

    ''' <summary>
    ''' Application reference behind the three app-wide handlers below. The item and right-click
    ''' handlers filter by this form's UniqueID; the menu handler relies on the menu UID check in
    ''' CreateFrmComp.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Before-action events: typing (other than Tab) or a combo choice marks the form pending, a
    ''' double click may open a component, and closing releases the form's state. After-action
    ''' events redirect the tabFin tab and forward choose-from-list results.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it does not mark a change.
                    If pVal.CharPressed <> vbKeyTab Then

                        btnUP.SBOButton.Caption = "Atualizar"

                    End If
                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                    ' LoadFrmComp opens the component only when the double click landed on the
                    ' components grid.
                    LoadFrmComp(pVal)
                ElseIf pVal.EventType() = BoEventTypes.et_FORM_CLOSE Then
                    DisposeFRM()
                End If
            Else

                If pVal.EventType = BoEventTypes.et_ITEM_PRESSED Then

                    If pVal.ItemUID = "tabFin" Then

                        ' Opens tab tabF8 for CT-e type "1" and tabF9 for type "2"; any other type
                        ' stays on the tab that was clicked.
                        Dim tpCTE As String = _DsIde.GetValue("U_tpCTe", 0).Trim

                        If tpCTE = "1" Then
                            SBOForm.Items.Item("tabF8").Click(BoCellClickType.ct_Regular)
                        ElseIf tpCTE = "2" Then
                            SBOForm.Items.Item("tabF9").Click(BoCellClickType.ct_Regular)
                        End If

                    End If

                End If

                If pVal.EventType() = BoEventTypes.et_CHOOSE_FROM_LIST Then
                    Call ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right-click on the components grid adds the "Adicionar linha" entry; any other right-click
    ''' on this form removes it.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddComp", "Adicionar linha", _ItemGridComp.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Receives menu events from the whole application; CreateFrmComp ignores every UID other than
    ''' this form's add-component entry.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmComp(pVal.MenuUID)
        End If
    End Sub

#End Region

#Region "txt290"

    ''' <summary>
    ''' Checking ActionSuccess means the data source already holds the new CST when the fields are
    ''' re-enabled.
    ''' </summary>
    Private Sub txt290_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt290.et_COMBO_SELECT
        Try
            If pVal.ActionSuccess Then
                ValidateCST()
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the five ICMS value fields according to the CST in the data source: reduction
    ''' (txt291), base (txt292), rate (txt293), amount (txt294) and credit (txt295). For "00", base,
    ''' rate and amount are open. "20", "60" and "81" also open reduction, "80" opens credit instead
    ''' of reduction, and "90" opens all five. Any other code, including empty, disables all five.
    ''' </summary>
    Private Sub ValidateCST()

        Select Case _DsICMS.GetValue("U_CST", 0).Trim
            Case "00" 'Tributação normal ICMS
                txt291.Enabled = False
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False

            Case "20" 'Tributação com BC reduzida do ICMS
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False

            Case "60" 'ICMS cobrado anteriormente por ST
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False

            Case "80" 'ICMS atribuído ao tomador/3º por ST
                txt291.Enabled = False
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = True

            Case "81" 'ICMS devido à outra UF
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False

            Case "90" 'ICMS outros
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = True

            Case Else
                txt291.Enabled = False
                txt292.Enabled = False
                txt293.Enabled = False
                txt294.Enabled = False
                txt295.Enabled = False

        End Select

    End Sub

#End Region

#Region "Btns"

    ''' <summary>
    ''' Runs before the form closes. Setting the WithEvents _Application to Nothing detaches the
    ''' application event handlers, so a closed form stops reacting. The shared current-form pointer
    ''' is cleared only when it points at this form.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DtComp = Nothing
        _DsICMS = Nothing
        _ConditionsDoc = Nothing
        _Application = Nothing
        If SubMain.CurrentFrmCTe IsNot Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            ' Closing raises FORM_CLOSE, which reaches DisposeFRM through the item event handler.
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' The caption is the state: "OK" closes the form, and anything else validates and saves. Any
    ''' exception, including a validation failure or a blocked status, stops the remaining steps and
    ''' is shown both in a message box and on the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.Action_Success Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    ' An empty U_verCte defaults to "1". IIf evaluates both branches, so the Trim
                    ' call runs in either case.
                    Dim CteVer As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

                    ' Checked before any save, so nothing is written for a document in one of the
                    ' listed statuses.
                    Dim Status As Integer = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, CteVer)

                    'cancelados
                    If Status = 100 Or Status = 101 Or Status = 102 Or Status = 134 Or Status = 135 Or Status = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If

                    ' Saved in this order. If one save fails, the later ones do not run, but the
                    ' earlier ones are already written.
                    SaveIde()
                    SaveICMS()
                    SaveICMS_UFDEST()

                    'Atualiza Documento
                    _FrmCte.Reload(_Doc, _DocFormType)

                    ' Requeries after the save so the form shows the stored rows, including any
                    ' ICMS row that was only prefilled before.
                    SBOForm.Freeze(True)
                    LoadDataSources()
                    SetDataSources()
                    SBOForm.Freeze(False)

                    ' Back to "OK", so a second press closes the form until something is changed
                    ' again.
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message,, "Ok")
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validation is skipped when the branch configuration sets SemValidar; Save runs either way.
    ''' </summary>
    Private Sub SaveIde()
        Dim CrudIde As New CrudIde(_DsIde, GetFieldsMapIde(), SBOCompany, "")

        If Not _Config.SemValidar Then
            CrudIde.Validate(_CTeVersion, "AGLCTeFrSerImp")
        End If

        CrudIde.Save()
    End Sub

    Private Sub SaveICMS()
        Dim CrudICMS As New CrudICMS(_DsICMS, GetFieldsMapICMS(), SBOCompany)

        If Not _Config.SemValidar Then
            CrudICMS.Validate()
        End If

        CrudICMS.Save()
    End Sub

    Private Sub SaveICMS_UFDEST()

        ' Nothing is saved when the base, interstate rate and partition rate all read as zero, so
        ' documents without DIFAL get no UF DEST row. The string returned by GetValue is converted
        ' to a number for each comparison.
        If _DsICMS_UFDEST.GetValue("U_vBCUFFim", 0) = 0 AndAlso
            _DsICMS_UFDEST.GetValue("U_pICMSInter", 0) = 0 AndAlso
            _DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0) = 0 Then
            Return
        End If

        Dim CrudICMS_UFDEST As New CrudICMS_UFDEST(_DsICMS_UFDEST, GetFieldsMapICMS_UFDEST(), SBOCompany)

        If Not _Config.SemValidar Then
            CrudICMS_UFDEST.Validate()
        End If

        CrudICMS_UFDEST.Save()

    End Sub

#End Region

#Region "Impostos"

    ''' <summary>
    ''' Zoom windows listing the document's taxes; their SelectedItem events copy the chosen row
    ''' into the edit fields.
    ''' </summary>
    Private WithEvents _ZoomImp As Helpers.ZoomHelper
    Private WithEvents _ZoomImpUFDest As Helpers.ZoomHelper

    Private Sub btnZIMP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP.et_CLICK

        If pVal.ActionSuccess Then

            Try

                ' The same tax query the ICMS prefill uses, shown in full so the user can choose a
                ' row when the prefill found none or several.
                Dim DtTaxes As System.Data.DataTable = Controllers.DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)

                _ZoomImp = New Helpers.ZoomHelper
                _ZoomImp.Title = "Impostos do documento agrupados por Tipo, Alíquota e Percentual de redução da BC"
                _ZoomImp.Width = 790
                _ZoomImp.Show(DtTaxes, 0)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Copies columns 1 to 5 of the chosen row into reduction, base, rate, amount and credit, with
    ''' the same culture conversion as the prefill. The column order of the tax query has to match
    ''' this mapping. Setting Value on the bound fields writes into the ICMS data source.
    ''' </summary>
    Private Sub _ZoomImp_SelectedItem(SelectedItem As String) Handles _ZoomImp.SelectedItem

        txt291.Value = FormatNumber(_ZoomImp.GetSelectedItem(1), 4).Replace(".", "").Replace(",", ".")
        txt292.Value = FormatNumber(_ZoomImp.GetSelectedItem(2), 2).Replace(".", "").Replace(",", ".")
        txt293.Value = FormatNumber(_ZoomImp.GetSelectedItem(3), 4).Replace(".", "").Replace(",", ".")
        txt294.Value = FormatNumber(_ZoomImp.GetSelectedItem(4), 2).Replace(".", "").Replace(",", ".")
        txt295.Value = FormatNumber(_ZoomImp.GetSelectedItem(5), 2).Replace(".", "").Replace(",", ".")

        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomImp.SBOForm.Close()

    End Sub

    Private Sub btnZIMP2_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP2.et_CLICK
        If pVal.ActionSuccess Then

            Try

                Dim DtTaxes As System.Data.DataTable = Controllers.DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)

                _ZoomImpUFDest = New Helpers.ZoomHelper
                _ZoomImpUFDest.Title = "Imposto do documento do tipo ICMS UF DEST"
                _ZoomImpUFDest.Width = 790
                _ZoomImpUFDest.Show(DtTaxes, 0)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies columns 3, 4, 5, 6, 8, 9 and 10 of the chosen UF DEST row into base, FCP rate,
    ''' destination rate, interstate rate, FCP amount, destination amount and origin amount. Columns
    ''' 7 and below 3 are not taken, and the partition rate is not filled from here.
    ''' </summary>
    Private Sub _ZoomImpUfDest_SelectedItem(SelectedItem As String) Handles _ZoomImpUFDest.SelectedItem

        txtBCUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(3), 2).Replace(".", "").Replace(",", ".")
        txtPFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(4), 4).Replace(".", "").Replace(",", ".")
        txtAliqUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(5), 4).Replace(".", "").Replace(",", ".")
        txtAliqInt.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(6), 4).Replace(".", "").Replace(",", ".")
        txtVFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(8), 2).Replace(".", "").Replace(",", ".")
        txtVPUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(9), 2).Replace(".", "").Replace(",", ".")
        txtVPUFR.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(10), 2).Replace(".", "").Replace(",", ".")

        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomImpUFDest.SBOForm.Close()

    End Sub

#End Region
#Region "Outras Vars"

    Private txtCodigoZoom As EditTextAdapter
    Private txtNomeZoom As EditTextAdapter
    Private txtUFZoom As EditTextAdapter
    Private txtPaisZoom As EditTextAdapter
    Private txtNmPaisZoom As EditTextAdapter
    Private txtCodigoAdicionalZoom As EditTextAdapter

    Private _carregarPn As Boolean = True

    ''' <summary>
    ''' Creates a single-select choose-from-list for object type "2", using UniqueID as its id, and
    ''' attaches it to txt, which then returns the CardCode alias.
    ''' </summary>
    Private Sub AddChooseFromListsPN(UniqueID As String, ByRef txt As EditText)
        Dim oCFLCreationParams As ChooseFromListCreationParams = SBOApplication.CreateObject(BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID
        SBOForm.ChooseFromLists.Add(oCFLCreationParams)

        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Writes the first column of the first selected row into the edit field that raised the event.
    ''' When SelectedObjects is Nothing, nothing changes. Any error is swallowed.
    ''' </summary>
    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLE As IChooseFromListEvent
            oCFLE = pVal

            Dim oCFL As ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oCFLE.ChooseFromListUID)

            If Not oCFLE.SelectedObjects Is Nothing Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLE.SelectedObjects

                Dim val As String
                val = oDataTable.GetValue(0, 0)

                Dim oEdit As EditText
                oEdit = SBOForm.Items.Item(oCFLE.ItemUID).Specific

                oEdit.Value = val
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Takes a random whole number below 9999999, right-pads it with zeros to eight characters and
    ''' cuts it to eight; for example, 4567 gives "45670000". Randomize reseeds from the system
    ''' timer on each call.
    ''' </summary>
    Private Function GetRandomAccessKeyPassword() As String
        Randomize()
        Return Mid(Int(Rnd() * 9999999).ToString.PadRight(8, "0"c), 1, 8)
    End Function

    Private WithEvents _ZoomMunicipios As Helpers.ZoomHelper

    ''' <summary>
    ''' The menu UID is the form UID plus UniqueID, so each open form gets its own entry. The entry
    ''' is added on a before-action right-click on UIDItemRef and removed on any other right-click;
    ''' any error while adding or removing is ignored.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)

        Try
            Dim MenuUID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim NewItem As Menus = _Application.Menus.Item("1280").SubMenus

                Dim creationPackage As MenuCreationParams = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                creationPackage.Type = BoMenuType.mt_STRING
                creationPackage.UniqueID = MenuUID
                creationPackage.String = Descricao
                creationPackage.Enabled = True
                NewItem.AddEx(creationPackage)
            Else
                _Application.Menus.RemoveEx(MenuUID)
            End If
        Catch
        End Try

    End Sub

#End Region

End Class
End Namespace
