' Shows and edits the CT-e data stored in two user tables for one business document: an
' identification row and a substitution row. Rows in both tables are filtered by the document's
' entry and object code. Show and Reload run the same sequence while the form is frozen: store the
' document, fetch its branch configuration, query the data sources, bind controls, fill combos and
' grids, then set which tabs are visible. The filter conditions are built once and cached in a
' field, and Reload clears that cache so the next query uses the new document. The substitution
' source reads the cached field directly, so the identification source must be loaded first.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Forms
    Partial Public Class AGLCTeFrFinEmi
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Métodos, propriedades e funções de uso GERAL"

        ''' <summary>
        ''' Only builds the form's components; no document is attached until Show runs.
        ''' </summary>
        Public Sub New()
            ' Chamada exigida pelo Windows Form Designer.
            InitializeComponent()

            ' Adicione qualquer inicialização após a chamada InitializeComponent().

        End Sub

        ''' <summary>
        ''' Returns the configuration loaded for the current document's branch by Show or Reload; it
        ''' stays Nothing until one of them has run.
        ''' </summary>
        Public ReadOnly Property Config() As ConfigCTeModel
            Get
                Config = _Config
            End Get
        End Property

        ''' <summary>
        ''' Exposes the document last passed to Show or Reload.
        ''' </summary>
        Public ReadOnly Property DocPublic() As Documents
            Get
                DocPublic = _Doc
            End Get
        End Property

        ''' <summary>
        ''' Opens the form for a document and keeps the caller's form reference and the document's
        ''' form type for later use; errors end up in the status bar rather than reaching the
        ''' caller.
        ''' </summary>
        Public Shadows Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, ByVal Doc As Documents, ByVal DocFormType As Integer)
            Try
                ' The base adapter opens the form first, so SBOForm exists before it is frozen and
                ' its items are looked up.
                MyBase.Show()

                SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                ' Freezing stops redraws during the bulk loading; the Finally block unfreezes the
                ' form even when a step throws.
                SBOForm.Freeze(True)

                _FrmCte = FrmCte
                _Doc = Doc
                _DocFormType = DocFormType

                ' Settings are chosen by the branch assigned to the document, so documents from
                ' different branches can get different configurations.
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                _Application = SBOApplication

                ' The order matters: sources are queried before controls are bound to them, combos
                ' and grids follow, and ValidateTpDoc then works on the loaded values.
                LoadDataSources()
                SetDataSources()
                AddValidValuesCombos(False)
                LoadGrids()

                ValidateTpDoc()

                'Não é usado mais esta tab, pois os dados cadastrado na tabela LORLEZA_CTE_OBSCONT da _FrmCte
                SBOForm.Items.Item("tabF4").Visible = False

                'Conteúdo por padrão fica escondido
                SBOForm.Items.Item("tabF5").Visible = False

                ' The annulment tab is hidden when U_chCteAnu is blank after trimming; Show only
                ' ever hides it, because the form has just been opened.
                If String.IsNullOrEmpty(_DsIde.GetValue("U_chCteAnu", 0).Trim) Then
                    SBOForm.Items.Item("tabF9").Visible = False
                End If

                'Enviar para versão 1 do CT-e mostra a forma antiga para preenchimento da doc anterior
                If _DsInfCteSub.Size = 0 And _DsIde.GetValue("U_verCte", 0).Trim() = "1" Then
                    SBOForm.Items.Item("tabF7").Visible = False
                End If

                ' Clears the waiting message once loading succeeds; on failure the Catch block
                ' replaces it with the exception text instead.
                SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
            Catch ex As Exception
                ' The exception is not rethrown, so the caller gets no signal that Show stopped
                ' partway.
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Reuses the open form for another document without reopening it; the form reference
        ''' stored by Show is kept.
        ''' </summary>
        Public Sub Reload(ByRef Doc As Documents, ByVal DocFormType As Integer)
            Try
                SBOForm.Freeze(True)
                ' Clearing the cache forces GetConditionsDoc to rebuild the filter with the new
                ' DocEntry and object code; otherwise the previous document's rows would be
                ' queried again.
                _ConditionsDoc = Nothing

                _Doc = Doc
                _DocFormType = DocFormType

                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                LoadDataSources()
                SetDataSources()
                ' True skips the document-type values, which were added on the first Show and are
                ' never removed; the ICMS combo clears itself before refilling.
                AddValidValuesCombos(True)
                LoadGrids()

                ValidateTpDoc()

                ' Unlike Show, visibility is set both ways, since the tab may have been hidden for
                ' the previous document.
                SBOForm.Items.Item("tabF9").Visible = Not String.IsNullOrEmpty(_DsIde.GetValue("U_chCteAnu", 0).Trim)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Identification must load before substitution: LoadDataSourceInfCteSub reads the
        ''' _ConditionsDoc field built here and checks the row count of _DsIde.
        ''' </summary>
        Private Sub LoadDataSources()
            LoadDataSourceIde()
            LoadDataSourceInfCteSub()
        End Sub

        Private Sub SetDataSources()
            SetDataSourceIde()
            SetDataSourceInfCteSub()
        End Sub

        ''' <summary>
        ''' Reload is False only on the first Show, which is the single time the document-type combo
        ''' is filled.
        ''' </summary>
        Private Sub AddValidValuesCombos(ByVal Reload As Boolean)
            If Not Reload Then
                AddValidValuesTpDoc()
            End If

            AddValidValuesTomaICMS()
        End Sub

        Private Sub LoadGrids()
            LoadGridInfNFe()
            LoadGridInfNf()
            LoadGridInfOutros()
            LoadGridInfNFF()
            LoadGridEmiDocAnt()
            LoadGridVeicNovos()
            LoadGridInfq()
        End Sub

#End Region

#Region "Métodos, propriedades e funções de uso RESTRITO (No código deste form)"

        ''' <summary>
        ''' Builds the filter lazily and caches it until Reload clears it. Example: DocEntry 125 and
        ''' object code "13" select rows with U_DocEntry = 125 and U_ObjType = "13".
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If _ConditionsDoc Is Nothing Then
                _ConditionsDoc = New SAPbouiCOM.ConditionsClass()

                Dim cond As SAPbouiCOM.Condition

                cond = _ConditionsDoc.Add()
                cond.Alias = "U_DocEntry"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = _Doc.DocEntry
                ' The relationship on the first condition joins it to the next one with AND; the
                ' last condition needs none.
                cond.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

                cond = _ConditionsDoc.Add()
                cond.Alias = "U_ObjType"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = _Doc.DocObjectCodeEx
            End If

            Return _ConditionsDoc
        End Function

#Region "DataSources - @LORLEZA_CTE_IDE"

        Private Sub LoadDataSourceIde()
            If _DsIde Is Nothing Then
                ' The source is added only once per form; later loads reuse it and only run the
                ' query again.
                _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            End If

            ' The query replaces the source's rows with the matching ones; Size becomes 0 when the
            ' document has no identification record.
            _DsIde.Query(GetConditionsDoc())

            ' This value does not last: SetDataSourceIde, which runs next, overwrites it with the
            ' version recorded for this document.
            _CTeVersion = CTeVersionController.GetCurrentCTeVersion()

        End Sub

        Private Sub SetDataSourceIde()
            ' Looks up the version by this document's entry and object code, replacing the current
            ' version set while loading.
            _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

            ' Bindings refer to the table by name, so each control shows and edits the source's
            ' current row, which is row 0 after a query.
            txtTpDocNf.DataBind.SetBound(True, _DsIde.TableName, "U_tpDocNf")
            txt350.DataBind.SetBound(True, _DsIde.TableName, "U_vCarga")
            txtCgAv.DataBind.SetBound(True, _DsIde.TableName, "U_vCargaAverb")
            txt351.DataBind.SetBound(True, _DsIde.TableName, "U_proPred")
            txt352.DataBind.SetBound(True, _DsIde.TableName, "U_xOutCat")
            txt420.DataBind.SetBound(True, _DsIde.TableName, "U_chCteComp")
            txt421.DataBind.SetBound(True, _DsIde.TableName, "U_chCteAnu")
            txt422.DataBind.SetBound(True, _DsIde.TableName, "U_dEmiDecAnu")
        End Sub

        ''' <summary>
        ''' Each entry gives a column name, its .NET type and a flag that is True only for
        ''' U_DocEntry and U_ObjType, the two columns that link a row to its document.
        ''' </summary>
        Private Function GetFieldsMapIde() As List(Of Crud.Interface.CrudUserTable.FieldType)
            Dim FieldsMap As New List(Of Crud.Interface.CrudUserTable.FieldType)

            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            'Novos da Versão 2.00
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
            'Novos da ajuste na NotaTécnica 2022.002
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
            'Novo da Versão 3.00
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_CRT", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_verCte", GetType(String), False))
            Return FieldsMap
        End Function

        ''' <summary>
        ''' Codes 0 to 3 are the values stored in U_tpDocNf. These entries are never removed, so
        ''' they are added only once.
        ''' </summary>
        Private Sub AddValidValuesTpDoc()
            txtTpDocNf.SBOComboBox.ValidValues.Add("0", "NF-e")
            txtTpDocNf.SBOComboBox.ValidValues.Add("1", "NF modelos 01 e 04")
            txtTpDocNf.SBOComboBox.ValidValues.Add("2", "Outros documentos")
            txtTpDocNf.SBOComboBox.ValidValues.Add("3", "NFF")
        End Sub
#End Region

#Region "DataSources - @LORLEZA_CTE_INFCTESUB"

        ''' <summary>
        ''' Prepares the substitution source and, for version 2 or later, creates an unsaved default
        ''' row so the bound controls have a record to edit.
        ''' </summary>
        Private Sub LoadDataSourceInfCteSub()
            If _DsInfCteSub Is Nothing Then
                _DsInfCteSub = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCTESUB")
            End If

            ' With no identification row for the document, the substitution source is queried
            ' for the current document only, and no default row is created.
            If _DsIde.Size = 0 Then
                ' Uses the cached field instead of GetConditionsDoc, which only works because
                ' LoadDataSourceIde has already built the conditions.
                _DsInfCteSub.Query(_ConditionsDoc)
                Exit Sub
            End If

            _DsInfCteSub.Query(_ConditionsDoc)

            ' The version is compared as text, character by character: "2" or "3" passes, while
            ' "1", a blank value or "10" fails.
            If _DsInfCteSub.Size = 0 And _DsIde.GetValue("U_verCte", 0).Trim() >= "2" Then
                ' The row exists only in the data source. It links to the document, and tomaICMS
                ' "0" makes the combo start at "Não informar", so ValidateTpCteSub keeps the
                ' reference fields disabled.
                _DsInfCteSub.InsertRecord(0)
                _DsInfCteSub.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsInfCteSub.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                _DsInfCteSub.SetValue("U_tomaICMS", 0, "0")
            End If
        End Sub

        ''' <summary>
        ''' Binds the controls to the substitution source; the checkbox is bound through its
        ''' SBOCheckBox member, unlike the text items.
        ''' </summary>
        Private Sub SetDataSourceInfCteSub()
            txt400.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_chCte")
            txt401.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refNFe")
            txt402.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCte")
            txt403.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CNPJ")
            txt404.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CPF")
            txt405.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_mod")
            txt406.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_serie")
            txt407.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_subserie")
            txt408.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_nro")
            txt409.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_valor")
            txt410.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_dEmi")
            txt411.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCteAnu")
            txt414.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_tomaICMS")
            ckAltTom.SBOCheckBox.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_alterToma")
        End Sub

        ''' <summary>
        ''' Lists the substitution table's columns with their types; as in the identification map,
        ''' only the link columns U_DocEntry and U_ObjType carry the True flag.
        ''' </summary>
        Private Function GetFieldsMapInfCteSub() As List(Of Crud.Interface.CrudUserTable.FieldType)
            Dim FieldsMap As New List(Of Crud.Interface.CrudUserTable.FieldType)

            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_refNFe", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_refCte", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_CPF", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_subserie", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_nro", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_valor", GetType(Double), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_refCteAnu", GetType(String), False))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            'Novos da Versão 2.00
            FieldsMap.Add(New Crud.Interface.CrudUserTable.FieldType("U_tomaICMS", GetType(String), False))

            Return FieldsMap
        End Function

        Private Sub AddValidValuesTomaICMS()
            Dim i As Integer
            ' Entries are removed by index from last to first so each removal does not shift
            ' indices still to be visited; clearing first lets Reload refill without duplicates.
            For i = txt414.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
                txt414.SBOComboBox.ValidValues.Remove(i, SAPbouiCOM.BoSearchKey.psk_Index)
            Next

            txt414.SBOComboBox.ValidValues.Add("0", "Não informar")
            txt414.SBOComboBox.ValidValues.Add("1", "Contribuinte")
        End Sub

        Private Sub txt414_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt414.et_COMBO_SELECT
            ' ActionSuccess is true only after the selection has been applied, so the bound data
            ' source already holds the new value that ValidateTpCteSub reads.
            If pVal.ActionSuccess Then
                ValidateTpCteSub()
            End If
        End Sub

        ''' <summary>
        ''' Disables all ten reference fields first, then enables them again only when tomaICMS is
        ''' "1". Example: "0" or blank leaves all of them disabled.
        ''' </summary>
        Private Sub ValidateTpCteSub()
            txt401.Enabled = False
            txt402.Enabled = False
            txt403.Enabled = False
            txt404.Enabled = False
            txt405.Enabled = False
            txt406.Enabled = False
            txt407.Enabled = False
            txt408.Enabled = False
            txt409.Enabled = False
            txt410.Enabled = False

            ' Reads row 0 of the bound source, not the combo. The value is trimmed because data
            ' source values can carry trailing spaces.
            Dim tomaICMS As String = _DsInfCteSub.GetValue("U_tomaICMS", 0).Trim()

            If tomaICMS <> "1" Then
                Exit Sub
            End If

            txt401.Enabled = True
            txt402.Enabled = True
            txt403.Enabled = True
            txt404.Enabled = True
            txt405.Enabled = True
            txt406.Enabled = True
            txt407.Enabled = True
            txt408.Enabled = True
            txt409.Enabled = True
            txt410.Enabled = True
        End Sub

#End Region

#Region "Modelo de Documento (não carregados do banco)"

        Private Sub btnMSCte_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMSCte.et_CLICK
            If pVal.ActionSuccess Then
                Try
                    ' The model list is fetched again on each click, so it reflects current data.
                    Dim DtModelos As System.Data.DataTable = DocumentController.GetNFModels

                    ' A new zoom is created on every click; assigning it to the WithEvents field
                    ' moves the SelectedItem handler to this instance.
                    _ZoomMSCte = New ZoomHelper
                    _ZoomMSCte.Title = "Modelos de NF"
                    _ZoomMSCte.Width = 500
                    _ZoomMSCte.Show(DtModelos)
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

        Private Sub _ZoomMSCte_SelectedItem(ByVal SelectedItem As String) Handles _ZoomMSCte.SelectedItem
            ' txt405 is bound to U_mod of the substitution row, so the chosen model goes into the
            ' data source.
            txt405.Value = SelectedItem

            ' The value was set in code, so the main button is given its update caption to match
            ' the changed data.
            btnUP.SBOButton.Caption = "Atualizar"

            ' The zoom form is closed as soon as a choice is made.
            _ZoomMSCte.SBOForm.Close()
        End Sub

#End Region

        ''' <summary>
        ''' Runs a stored query template for one document and returns a single text value; it
        ''' returns an empty string when no row matches.
        ''' </summary>
        Private Function Get_CTE_INFNFE_Code(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal DescrXCampo As String) As String
            Dim RsCons As SAPbobsCOM.Recordset = Nothing
            Try
                Dim Query As String

                ' The placeholders receive DocEntry, the object type and DescrXCampo. Nothing
                ' becomes empty, and single quotes are doubled, so O'B becomes O''B inside a SQL
                ' literal.
                Query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNFE_Code.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(DescrXCampo, "").Replace("'", "''"))

                RsCons = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                RsCons.DoQuery(Query)

                ' No matching row yields an empty string rather than an error.
                If RsCons.EoF Then
                    Return ""
                End If

                ' Only the first column of the first row is used; any further rows are ignored.
                Return CStr(RsCons.Fields.Item(0).Value)
            Catch ex As Exception
                Throw ex
            Finally
                ' The recordset is released on every path, including the early returns and
                ' exceptions; it is still Nothing if the failure came before it was created.
                Helpers.ComObjectHelper.Release(RsCons)
            End Try
        End Function

#End Region

    End Class
End Namespace
