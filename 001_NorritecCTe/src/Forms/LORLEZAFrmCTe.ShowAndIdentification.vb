' Opens and refreshes the CT-e form for one SAP Business One marketing document, storing its data
' in user tables keyed by the document's DocEntry and object type. Show and Reload both keep the
' document and load the branch configuration through BPL_IDAssignedToInvoice. They then run the
' same chain with the form frozen: load data sources, bind controls to them, fill combo values and
' load grids. LoadDataSourceIde reads the identification record through cached query conditions,
' and when none exists it builds a default row from the document, the configuration and the clock.
' A document whose SequenceCode is -2 gets its send, print and XML buttons and its event grid
' disabled, and its identification row gets process code "3".
Imports SAPbobsCOM
Imports System.Drawing
Imports B1WizardBase
Imports SAPbouiCOM

Namespace Forms

    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' _carregarPn is set before InitializeComponent, so it is already True if component setup
        ''' reads it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _carregarPn = True
            Me.InitializeComponent()
        End Sub

#Region "Properties"
        ''' <summary>
        ''' Only Show and Reload assign this configuration, from the document's branch, so it
        ''' reflects whichever document was passed last.
        ''' </summary>
        Public ReadOnly Property Config() As Models.ConfigCTeModel
            Get
                Return Me._Config
            End Get
        End Property

        ''' <summary>
        ''' Returns the same Documents reference given to the most recent Show or Reload.
        ''' </summary>
        Public ReadOnly Property DocPublic() As SAPbobsCOM.Documents
            Get
                Return _Doc
            End Get
        End Property
#End Region

#Region "Show"
        ''' <summary>
        ''' Opens the form for the first time. _Config must be loaded before the title and the data
        ''' sources, because both read _Config.Issuer. Errors are shown on the status bar rather
        ''' than rethrown, so the caller cannot tell whether opening failed.
        ''' </summary>
        Public Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                MyBase.Show()
                Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

                ' The freeze stops redrawing while many items change, and the Finally block
                ' releases it even when a step throws.
                Me.SBOForm.Freeze(True)

                _Doc = Doc
                _DocFormType = DocFormType
                _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                Me.SBOForm.Title = String.Format("CT-e emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)

                _Application = Me.SBOApplication

                LoadDataSources()
                SetDataSources()
                ' False fills every combo. Reload passes True and refreshes only the process and
                ' ICMS taker combos.
                AddValidValuesCombos(False)
                ' Choose-from-lists are added only here and never in Reload, so they are created
                ' once per form.
                AddChooseFromLists()
                LoadGrids()

                Me.SBOForm.Items.Item("tabF4").Visible = False
                Me.SBOForm.Items.Item("tabF5").Visible = False

                ' Clicking the tab selects the identification folder, so the form opens on that
                ' page.
                Me.SBOForm.Items.Item("tabIde").Click()

                ' This runs after LoadGrids because it changes the item of the CC-e event grid.
                VerifyIngoingDoc(Doc)
                MakeModalTabBold()

                Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
                ' The form is registered as current only when every earlier step succeeded,
                ' because an exception skips this line.
                SubMain.CurrentFrmCTe = Me
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                Me.SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Reuses an open form for another document without adding choose-from-lists, clicking tabs
        ''' or changing SubMain.CurrentFrmCTe.
        ''' </summary>
        Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                Me.SBOForm.Freeze(True)

                ' Clearing the cached conditions makes GetConditionsDoc rebuild them from the new
                ' _Doc. Without this, the identification query would still match the previous
                ' DocEntry.
                _ConditionsDoc = Nothing

                _Doc = Doc
                _DocFormType = DocFormType
                _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                Me.SBOForm.Title = String.Format("CT-e emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)

                LoadDataSources()
                SetDataSources()
                AddValidValuesCombos(True)
                LoadGrids()

                VerifyIngoingDoc(Doc)
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                Me.SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' A document with SequenceCode -2 disables the four buttons and the event grid. A Nothing
        ''' document, or any other code, enables them, so each call resets a previous disable.
        ''' </summary>
        Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
            Dim v_Enable = True
            If Doc IsNot Nothing AndAlso Doc.SequenceCode = -2 Then
                v_Enable = False
            End If
            btnEnv.Enabled = v_Enable
            btnEnvPN.Enabled = v_Enable
            btnDACTe.Enabled = v_Enable
            btnXml.Enabled = v_Enable

            _GridEvCCeCTe.Item.Enabled = v_Enable
        End Sub

#End Region

#Region "Datasource"

        ''' <summary>
        ''' Each loader fills one data source for the current document. The identification loader
        ''' also creates the record's defaults, so this must run before the controls are bound.
        ''' </summary>
        Private Sub LoadDataSources()
            LoadDataSourceIde()
            LoadDataSourceToma4()
            LoadDataSourceEnderToma()
            LoadDataSourceCompl()
            LoadDataSourcePrevEnt()
            LoadDataSourceRem()
            LoadDataSourceLocColeta()
            LoadDataSourceExped()
            LoadDataSourceReceb()
            LoadDataSourceDest()
            LoadDataSourceLocEnt()
            LoadDataSourceICMS()
            LoadDataSourceICMS_UFDEST()
            LoadDataSourceInfCteSub()
            LoadDataSourceAereo()
            LoadDataSourceRodo()
            LoadDataSourceAquav()
            LoadDataSourceFerrov()
            LoadDataSourceDuto()
            LoadDataSourceMultimodal()
        End Sub

        ''' <summary>
        ''' Binding uses each data source's table name (for example _DsIde.TableName), so this must
        ''' follow LoadDataSources.
        ''' </summary>
        Private Sub SetDataSources()
            SetDataSourceIde()
            SetDataSourceToma4()
            SetDataSourceEnderToma()
            SetDataSourceCompl()
            SetDataSourcePrevEnt()
            SetDataSourceRem()
            SetDataSourceExped()
            SetDataSourceReceb()
            SetDataSourceDest()
            SetDataSourceICMS()
            SetDataSourceICMS_UFDEST()
            SetDataSourceInfCteSub()
            SetDataSourceAereo()
            SetDataSourceRodo()
            SetDataSourceAquav()
            SetDataSourceFerrov()
            SetDataSourceDuto()
            SetDataSourceMultimodal()
            SetDataSourceGridEventos()
        End Sub

        ''' <summary>
        ''' When Reload is True, only the process and ICMS taker combos are refilled. The other
        ''' combo values stay from the first Show.
        ''' </summary>
        Private Sub AddValidValuesCombos(Reload As Boolean)
            If Not Reload Then
                AddValidValuesTpAmb()
                AddValidValuesTpEmis()
                AddValidValuesTpCTe()
                AddValidValuesModal()
                AddValidValuesTpServ()
                AddValidValuesTpImp()
                AddValidValuesRetira()
                AddValidValuesToma()
                AddValidValuesTpPer()
                AddValidValuesTpHor()
                AddValidValuesRem()
                AddValidValuesExped()
                AddValidValuesReceb()
                AddValidValuesDest()
                AddValidValuesCST()
                AddValidValuesTpDoc()
                AddValidValuesCl()
                AddValidValuesDirec()
                AddValidValuesTpTraf()
                AddValidValuesRespFat()
                AddValidValuesFerrEmi()
                AddValidValuesIndNegociavel()
                AddValidValuesIndIeToma()
            End If
            AddValidValuesProcEmi()
            AddValidValuesTomaICMS()
        End Sub

        ''' <summary>
        ''' Links each business-partner text box to its own list: taker, sender, dispatcher,
        ''' receiver and recipient.
        ''' </summary>
        Private Sub AddChooseFromLists()
            AddChooseFromListsPN("CflToma04", DirectCast(txtPNT.SBOEditText, SAPbouiCOM.EditText))
            AddChooseFromListsPN("CflRem", DirectCast(txtPNR.SBOEditText, SAPbouiCOM.EditText))
            AddChooseFromListsPN("CflExp", DirectCast(txtPNE.SBOEditText, SAPbouiCOM.EditText))
            AddChooseFromListsPN("CflReceb", DirectCast(txt166.SBOEditText, SAPbouiCOM.EditText))
            AddChooseFromListsPN("CflDest", DirectCast(txt187.SBOEditText, SAPbouiCOM.EditText))
        End Sub

#End Region

#Region "Matriz"

        Private Sub LoadGrids()
            LoadGridPass()
            LoadGridObsCont()
            LoadGridObsFisco()
            LoadGridComp(False)
            LoadGridInfNFe()
            LoadGridInfNf()
            LoadGridInfOutros()
            LoadGridEmiDocAnt()
            LoadGridVeicNovos()
            LoadGridInfq()
            LoadGridInfManu()
            LoadGridOcc()
            LoadGridFerroEnv()
            LoadGridPeriAereo()
            LoadGridDetCont()
            LoadGridEventos()
            LoadGridEvCCeCTe()
            LoadGridAutXMl()
            LoadGridBalsa()
        End Sub


#End Region

#Region "Ide"

        ''' <summary>
        ''' Builds the filter once and caches it: U_DocEntry equals DocEntry AND U_ObjType equals
        ''' DocObjectCodeEx. For DocEntry 125 of object type "13", the filter matches rows with
        ''' U_DocEntry "125" and U_ObjType "13". The cache must be cleared whenever _Doc changes, as
        ''' Reload does.
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If _ConditionsDoc Is Nothing Then
                _ConditionsDoc = New SAPbouiCOM.Conditions()
                Dim condDocEntry As SAPbouiCOM.Condition = _ConditionsDoc.Add()
                condDocEntry.Alias = "U_DocEntry"
                condDocEntry.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                condDocEntry.CondVal = CStr(_Doc.DocEntry)
                condDocEntry.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
                Dim condObjType As SAPbouiCOM.Condition = _ConditionsDoc.Add()
                condObjType.Alias = "U_ObjType"
                condObjType.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                condObjType.CondVal = _Doc.DocObjectCodeEx
            End If
            Return _ConditionsDoc
        End Function

        Private Sub LoadDataSourceIde()
            ' The DBDataSource is added only on the first call. Later calls just query it again.
            If _DsIde Is Nothing Then _DsIde = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            _DsIde.Query(GetConditionsDoc())
            ' No stored record means a new CT-e, so one row is inserted at index 0 and filled with
            ' defaults.
            If _DsIde.Size = 0 Then
                _DsIde.InsertRecord(0)
                ' SetDataSourceIde runs after this in both Show and Reload and assigns _CTeVersion
                ' again from the stored document.
                _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion()
                _DsIde.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
                _DsIde.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                ' CFOP comes from whichever line the Lines cursor currently points to.
                _DsIde.SetValue("U_CFOP", 0, _Doc.Lines.CFOPCode)
                _DsIde.SetValue("U_natOp", 0, Controllers.DocumentController.GetNatureOfOperation(_Doc.Lines.CFOPCode))
                ' With a culture that groups with "." and uses "," for decimals, 1234.5 formats as
                ' "1.234,50", becomes "1234,50" and then "1234.50".
                _DsIde.SetValue("U_vRec", 0, GetVlrTotal().ToString("n").Replace(".", "").Replace(",", "."))
                _DsIde.SetValue("U_mod", 0, "57")
                ' A series string that does not parse as an integer, including an empty one,
                ' stores "1". A series of "007" is stored as "7".
                Try
                    _DsIde.SetValue("U_serie", 0, CStr(Integer.Parse(_Doc.SeriesString)))
                Catch ex As Exception
                    _DsIde.SetValue("U_serie", 0, CStr(1))
                End Try
                ' The issue moment joins the document date with the current clock time and is then
                ' shifted by FusoHorario minutes. At 23:30 with an offset of 60, the hour becomes
                ' 00:30 and U_dEmi moves to the next day.
                Dim dtEmi As Date = CDate(String.Format("{0}T{1}", _Doc.DocDate.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss")))
                dtEmi = dtEmi.AddMinutes(_Config.FusoHorario)
                _DsIde.SetValue("U_dEmi", 0, dtEmi.ToString("yyyyMMdd"))
                _DsIde.SetValue("U_hEmi", 0, dtEmi.ToString("HHmm"))
                _DsIde.SetValue("U_nCT", 0, CStr(_Doc.SequenceSerial))
                _DsIde.SetValue("U_tpCTe", 0, "0")
                ' SequenceCode -2 gives process code "3" with an empty version text, and makes
                ' txt15 and txt16 editable. Any other code gives "0" with the company version
                ' text, and both fields are locked.
                Dim procEmi As String = CStr(IIf(_Doc.SequenceCode = -2, "3", "0"))
                Dim verProc As String = String.Format("{0} CT-e {1}", My.Resources.CompanyShortName, My.Application.Info.Version.ToString())
                If procEmi = "3" Then verProc = ""
                txt15.SBOItem.Enabled = procEmi = "3"
                txt16.SBOItem.Enabled = procEmi = "3"
                _DsIde.SetValue("U_procEmi", 0, procEmi)
                _DsIde.SetValue("U_verProc", 0, verProc)
                _DsIde.SetValue("U_tpServ", 0, "0")
                _DsIde.SetValue("U_tpEmis", 0, "1")
                _DsIde.SetValue("U_forPag", 0, CStr(Controllers.DocumentController.GetCTePaymentMethod(_Doc)))
                _DsIde.SetValue("U_cMunEnv", 0, _Config.Issuer.IBGECounty.CountyCode)
                _DsIde.SetValue("U_xMunEnv", 0, _Config.Issuer.IBGECounty.CountyName)
                _DsIde.SetValue("U_UFEnv", 0, _Config.Issuer.StateSAP)
                _DsIde.SetValue("U_cUF", 0, _Config.Issuer.IBGECounty.StateCode)
                _DsIde.SetValue("U_cMunIni", 0, _Config.Issuer.IBGECounty.CountyCode)
                _DsIde.SetValue("U_xMunIni", 0, _Config.Issuer.IBGECounty.CountyName)
                _DsIde.SetValue("U_UFIni", 0, _Config.Issuer.StateSAP)
                ' The end municipality is left blank, while the send and start municipalities both
                ' default to the issuer's own county.
                _DsIde.SetValue("U_cMunFim", 0, "")
                _DsIde.SetValue("U_xMunFim", 0, "")
                _DsIde.SetValue("U_UFFim", 0, "")
                ' The environment is stored as the numeric value of the AmbienteCTe setting.
                _DsIde.SetValue("U_tpAmb", 0, CStr(CInt(_Config.AmbienteCTe)))
                _DsIde.SetValue("U_modal", 0, _Config.ModalPadrao)
                ' cCT gets a fresh value from GetRandomAccessKeyPassword each time a new record is
                ' built. Stored records keep their saved code.
                Dim randomCode As String = GetRandomAccessKeyPassword()
                _DsIde.SetValue("U_cCT", 0, randomCode)
                _DsIde.SetValue("U_toma", 0, "0")
                ' Taker "0", taker IE indicator "-1", and "1" for each party selector are the
                ' defaults for a new record.
                _DsIde.SetValue("U_indIEToma", 0, "-1")
                _DsIde.SetValue("U_rem", 0, "1")
                _DsIde.SetValue("U_exped", 0, "1")
                _DsIde.SetValue("U_receb", 0, "1")
                _DsIde.SetValue("U_dest", 0, "1")
                _DsIde.SetValue("U_tpDocNf", 0, "0")
                _DsIde.SetValue("U_tpImp", 0, "1")
                _DsIde.SetValue("U_indGlobalizado", 0, "0")
                ' Uses the same thousands-and-decimal rewrite as U_vRec above.
                _DsIde.SetValue("U_vTotTrib", 0, GetvTotTrib().ToString("n").Replace(".", "").Replace(",", "."))
                ' Service components are added only for a new record, so reopening a saved CT-e
                ' does not add them again.
                AddServicesComponents()
            Else
                ' A saved record loads with both fields locked, as the form opens them.
                txt15.SBOItem.Enabled = False
                txt16.SBOItem.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Requires _DsIde from LoadDataSourceIde. _CTeVersion is reread from the document's
        ''' DocEntry and object type, which replaces the value set while building a new record.
        ''' </summary>
        Private Sub SetDataSourceIde()
            _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
            txtCA.DataBind.SetBound(True, _DsIde.TableName, "U_chCte")
            txt2.DataBind.SetBound(True, _DsIde.TableName, "U_cCT")
            txt3.DataBind.SetBound(True, _DsIde.TableName, "U_CFOP")
            txt4.DataBind.SetBound(True, _DsIde.TableName, "U_natOp")
            txt6.DataBind.SetBound(True, _DsIde.TableName, "U_mod")
            txt7.DataBind.SetBound(True, _DsIde.TableName, "U_serie")
            txt8.DataBind.SetBound(True, _DsIde.TableName, "U_nCT")
            txtd9.DataBind.SetBound(True, _DsIde.TableName, "U_dEmi")
            txth9.DataBind.SetBound(True, _DsIde.TableName, "U_hEmi")
            txt10.DataBind.SetBound(True, _DsIde.TableName, "U_tpImp")
            txt11.DataBind.SetBound(True, _DsIde.TableName, "U_tpEmis")
            txt13.DataBind.SetBound(True, _DsIde.TableName, "U_tpAmb")
            txt14.DataBind.SetBound(True, _DsIde.TableName, "U_tpCTe")
            txt15.DataBind.SetBound(True, _DsIde.TableName, "U_procEmi")
            txt16.DataBind.SetBound(True, _DsIde.TableName, "U_verProc")
            txt18.DataBind.SetBound(True, _DsIde.TableName, "U_cMunEnv")
            txt19.DataBind.SetBound(True, _DsIde.TableName, "U_xMunEnv")
            txt20.DataBind.SetBound(True, _DsIde.TableName, "U_UFEnv")
            txt21.DataBind.SetBound(True, _DsIde.TableName, "U_modal")
            txt22.DataBind.SetBound(True, _DsIde.TableName, "U_tpServ")
            txt23.DataBind.SetBound(True, _DsIde.TableName, "U_cMunIni")
            txt24.DataBind.SetBound(True, _DsIde.TableName, "U_xMunIni")
            txt25.DataBind.SetBound(True, _DsIde.TableName, "U_UFIni")
            txt26.DataBind.SetBound(True, _DsIde.TableName, "U_cMunFim")
            txt27.DataBind.SetBound(True, _DsIde.TableName, "U_xMunFim")
            txt28.DataBind.SetBound(True, _DsIde.TableName, "U_UFFim")
            txt29.DataBind.SetBound(True, _DsIde.TableName, "U_retira")
            txt30.DataBind.SetBound(True, _DsIde.TableName, "U_xDetRetira")
            txtd31.DataBind.SetBound(True, _DsIde.TableName, "U_dCont")
            txth31.DataBind.SetBound(True, _DsIde.TableName, "U_hCont")
            txt32.DataBind.SetBound(True, _DsIde.TableName, "U_xJust")
            txt33.DataBind.SetBound(True, _DsIde.TableName, "U_toma")
            ddlIEToma.DataBind.SetBound(True, _DsIde.TableName, "U_indIEToma")
            txtSRem.DataBind.SetBound(True, _DsIde.TableName, "U_rem")
            txtExp.DataBind.SetBound(True, _DsIde.TableName, "U_exped")
            txtRec.DataBind.SetBound(True, _DsIde.TableName, "U_receb")
            txtDes.DataBind.SetBound(True, _DsIde.TableName, "U_dest")
            txt250.DataBind.SetBound(True, _DsIde.TableName, "U_vTPrest")
            txt251.DataBind.SetBound(True, _DsIde.TableName, "U_vRec")
            txt270.DataBind.SetBound(True, _DsIde.TableName, "U_vTotTrib")
            txt271.DataBind.SetBound(True, _DsIde.TableName, "U_infAdFisco")
            txtTpDocNf.DataBind.SetBound(True, _DsIde.TableName, "U_tpDocNf")
            txt350.DataBind.SetBound(True, _DsIde.TableName, "U_vCarga")
            txtCgAv.DataBind.SetBound(True, _DsIde.TableName, "U_vCargaAverb")
            txt351.DataBind.SetBound(True, _DsIde.TableName, "U_proPred")
            txt352.DataBind.SetBound(True, _DsIde.TableName, "U_xOutCat")
            txt420.DataBind.SetBound(True, _DsIde.TableName, "U_chCteComp")
            txt421.DataBind.SetBound(True, _DsIde.TableName, "U_chCteAnu")
            txt422.DataBind.SetBound(True, _DsIde.TableName, "U_dEmiDecAnu")
            ' The checkbox is not data-bound. Its state is copied once from U_indGlobalizado, "1"
            ' meaning checked, so later clicks are not written back by this method.
            ckCTeGl.Checked = _DsIde.GetValue("U_indGlobalizado", 0) = "1"
            txtObsG.DataBind.SetBound(True, _DsIde.TableName, "U_xObs")
            txtChvMM.DataBind.SetBound(True, _DsIde.TableName, "U_chCTeMM")
        End Sub

#End Region

    End Class
End Namespace
