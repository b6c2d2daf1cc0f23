' Drives the CT-e identification form for one business document: Show opens the form, and Reload
' points an already open form at another document. Both store the document and its form type, then
' read the issuer configuration for the document's branch and set the title from it. They then
' load the identification and complement data sources, bind the controls, fill the combo lists,
' load the events grid, caption the modal button and set whether the send/print buttons are
' enabled. When no identification row exists yet, LoadDataSourceIde builds a default one from the
' document and the configuration. The form stays frozen during the work and is unfrozen in
' Finally, and any exception text goes to the status bar.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Models
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace Forms
    Partial Public Class LORLEZAFrmCTeIde
        Inherits B1.Forms.Adapters.FormAdapter

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Returns the document stored by the latest Show or Reload call.
        ''' </summary>
        Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
            Get
                Return _Doc
            End Get
        End Property

        ''' <summary>
        ''' Returns the issuer configuration that Show or Reload read for the document's branch.
        ''' </summary>
        Public ReadOnly Property Config As ConfigCTeModel
            Get
                Return _Config
            End Get
        End Property

        ''' <summary>
        ''' Runs the first-time load. Unlike Reload, it calls the base Show, writes a status
        ''' message, captures SBOApplication into _Application, and fills every fixed combo list.
        ''' </summary>
        Public Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                MyBase.Show()

                SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                SBOForm.Freeze(True)
                _Doc = Doc
                _DocFormType = DocFormType

                ' _Config must be loaded before LoadDataSources, because a new identification row
                ' takes the issuer county, state, time offset, environment, default modal and
                ' version from it.
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
                SBOForm.Title = String.Format("CT-e emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)

                _Application = SBOApplication

                ' The data sources must exist before SetDataSources binds controls to them, and
                ' BtnDesModal reads U_modal from the loaded row, so this order matters.
                LoadDataSources()
                SetDataSources()
                ' False marks a first open, so every fixed combo gets its values once. Reload
                ' passes True, so those values are not added a second time.
                AddValidValuesCombos(False)
                LoadGrids()
                BtnDesModal()

                ' Runs last so the button state always reflects the current document, whatever the
                ' earlier steps did.
                VerifyIngoingDoc(Doc)

                SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Re-targets an open form to another document without calling the base Show again. It then
        ''' repeats the same load sequence as Show.
        ''' </summary>
        Public Overloads Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                SBOForm.Freeze(True)
                ' Clears the cached query conditions so GetConditionsDoc rebuilds them from the
                ' new document's DocEntry and object code. Without this, the data sources would
                ' keep querying the previous document.
                _ConditionsDoc = Nothing
                _Doc = Doc
                _DocFormType = DocFormType
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
                SBOForm.Title = String.Format("CT-e emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)

                LoadDataSources()
                SetDataSources()
                AddValidValuesCombos(True)
                LoadGrids()
                BtnDesModal()

                VerifyIngoingDoc(Doc)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Disables the send, send-PN, DACTe and XML buttons only when the document's SequenceCode
        ''' is -2. Otherwise, including when Doc is Nothing, all four buttons are enabled. The same
        ''' -2 test makes LoadDataSourceIde default procEmi to "3".
        ''' </summary>
        Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
            Dim Enable = True
            If Doc IsNot Nothing Then
                If Doc.SequenceCode = -2 Then
                    Enable = False
                End If
            End If
            btnEnv.Enabled = Enable
            btnEnvPN.Enabled = Enable
            btnDACTe.Enabled = Enable
            btnXml.Enabled = Enable
        End Sub

        Private Sub LoadDataSources()
            LoadDataSourceIde()
            LoadDataSourceCompl()
        End Sub

        Private Sub SetDataSources()
            SetDataSourceIde()
            SetDataSourceCompl()
            SetDataSourceGridEventos()
        End Sub

        ''' <summary>
        ''' The fixed lists are added only when Reload is False, because ValidValues.Add would
        ''' create duplicates on a second call. The ProcEmi list is rebuilt on every call, since its
        ''' method clears it first.
        ''' </summary>
        Private Sub AddValidValuesCombos(Reload As Boolean)
            If Not Reload Then
                AddValidValuesTpAmb()
                AddValidValuesTpEmis()
                AddValidValuesTpCTe()
                AddValidValuesModal()
                AddValidValuesTpServ()
                AddValidValuesTpImp()
                AddValidValuesCrt()
                AddValidValuesVer()
            End If
            AddValidValuesProcEmi()
        End Sub

        Private Sub LoadGrids()
            LoadGridEventos()
        End Sub

        ''' <summary>
        ''' Sets the modal button caption from the trimmed U_modal value of row 0. For example, "02"
        ''' gives "Modal Aéreo". Any value outside "01"–"06", including an empty one, leaves the
        ''' caption as it was.
        ''' </summary>
        Private Sub BtnDesModal()
            Dim ModalCTe = _DsIde.GetValue("U_modal", 0).Trim

            Select Case ModalCTe
                Case "01"
                    btnModal.SBOButton.Caption = "Modal Rodoviário"
                Case "02"
                    btnModal.SBOButton.Caption = "Modal Aéreo"
                Case "03"
                    btnModal.SBOButton.Caption = "Modal Aquaviário"
                Case "04"
                    btnModal.SBOButton.Caption = "Modal Ferroviário"
                Case "05"
                    btnModal.SBOButton.Caption = "Modal Dutoviário"
                Case "06"
                    btnModal.SBOButton.Caption = "Modal Multimodal"

            End Select

        End Sub

        ''' <summary>
        ''' Builds the filter once and caches it: U_DocEntry equals the document's DocEntry AND
        ''' U_ObjType equals its object code. The cache lives until Reload sets _ConditionsDoc to
        ''' Nothing.
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If _ConditionsDoc Is Nothing Then
                _ConditionsDoc = New SAPbouiCOM.Conditions

                With _ConditionsDoc.Add
                    .Alias = "U_DocEntry"
                    .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                    .CondVal = _Doc.DocEntry
                    .Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
                End With

                With _ConditionsDoc.Add
                    .Alias = "U_ObjType"
                    .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                    .CondVal = _Doc.DocObjectCodeEx
                End With
            End If
            Return _ConditionsDoc
        End Function


        Private Sub LoadDataSourceIde()
            existeIde = True
            If _DsIde Is Nothing Then _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            _DsIde.Query(GetConditionsDoc)
            If _DsIde.Size = 0 Then
                existeIde = False
                _DsIde.InsertRecord(0)
                _CTeVersion = CTeVersionController.GetCurrentCTeVersion
                _DsIde.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsIde.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                _DsIde.SetValue("U_CFOP", 0, _Doc.Lines.CFOPCode)
                _DsIde.SetValue("U_natOp", 0, DocumentController.GetNatureOfOperation(_Doc.Lines.CFOPCode))
                ' ToString("n") formats by the current culture. Under a culture with "." for
                ' thousands and "," for decimals, 1234.5 becomes "1.234,50", then "1234,50", then
                ' "1234.50", so the value is stored with a dot decimal and no grouping.
                _DsIde.SetValue("U_vRec", 0, GetVlrTotal().ToString("n").Replace(".", "").Replace(",", "."))
                _DsIde.SetValue("U_mod", 0, "57")
                ' A SeriesString that is not a plain integer, such as an empty or alphanumeric
                ' series, makes Parse throw, and the series then falls back to 1.
                Try
                    _DsIde.SetValue("U_serie", 0, Integer.Parse(_Doc.SeriesString))
                Catch ex As Exception
                    _DsIde.SetValue("U_serie", 0, 1)
                End Try
                ' Joins the document date with the current clock time, converts the string to a
                ' Date, then shifts it by FusoHorario minutes. The shift can cross midnight. For
                ' example, 23:30 plus 60 gives 00:30, so U_dEmi becomes the next day rather than
                ' the document date.
                Dim DocDate As Date = String.Format("{0}T{1}", _Doc.DocDate.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss"))
                DocDate = DocDate.AddMinutes(_Config.FusoHorario)
                _DsIde.SetValue("U_dEmi", 0, DocDate.ToString("yyyyMMdd"))
                _DsIde.SetValue("U_hEmi", 0, DocDate.ToString("HHmm"))
                _DsIde.SetValue("U_nCT", 0, _Doc.SequenceSerial)
                _DsIde.SetValue("U_tpCTe", 0, "0") 'No Forms de Complemento e substituição é atualizado esse campo
                ' procEmi is "3" only for documents with SequenceCode -2, otherwise "0". In the
                ' "3" case verProc is left empty, and the procEmi and verProc fields are editable
                ' only then, so the user can fill them in.
                Dim procEmi As String = IIf(_Doc.SequenceCode = -2, "3", "0")
                Dim verProc As String = String.Format("CT-e {0}", My.Application.Info.Version.ToString)
                If procEmi = "3" Then verProc = ""
                txt15.SBOItem.Enabled = procEmi = "3"
                txt16.SBOItem.Enabled = procEmi = "3"
                _DsIde.SetValue("U_procEmi", 0, procEmi)
                _DsIde.SetValue("U_verProc", 0, verProc)
                _DsIde.SetValue("U_tpServ", 0, "0")
                _DsIde.SetValue("U_tpEmis", 0, "1")
                _DsIde.SetValue("U_forPag", 0, DocumentController.GetCTePaymentMethod(_Doc))
                _DsIde.SetValue("U_cMunEnv", 0, _Config.Issuer.IBGECounty.CountyCode)
                _DsIde.SetValue("U_xMunEnv", 0, _Config.Issuer.IBGECounty.CountyName)
                _DsIde.SetValue("U_UFEnv", 0, _Config.Issuer.StateSAP)
                _DsIde.SetValue("U_cUF", 0, _Config.Issuer.IBGECounty.StateCode)
                _DsIde.SetValue("U_cMunIni", 0, _Config.Issuer.IBGECounty.CountyCode)
                _DsIde.SetValue("U_xMunIni", 0, _Config.Issuer.IBGECounty.CountyName)
                _DsIde.SetValue("U_UFIni", 0, _Config.Issuer.StateSAP)
                _DsIde.SetValue("U_cMunFim", 0, "")
                _DsIde.SetValue("U_xMunFim", 0, "")
                _DsIde.SetValue("U_UFFim", 0, "")
                _DsIde.SetValue("U_tpAmb", 0, CStr(_Config.AmbienteCTe))
                _DsIde.SetValue("U_modal", 0, _Config.ModalPadrao)
                ' U_cCT gets a fresh random value each time a default row is built, so it is fixed
                ' only once the row is stored.
                Dim AcessKeyPass As String = GetRandomAccessKeyPassword()
                _DsIde.SetValue("U_cCT", 0, AcessKeyPass)
                _DsIde.SetValue("U_toma", 0, "0")
                _DsIde.SetValue("U_indIEToma", 0, "-1")
                _DsIde.SetValue("U_rem", 0, "1")
                ' When SemExpeRece is set, the expeditor and receiver flags default to "0" instead
                ' of "1".
                If _Config.SemExpeRece Then
                    _DsIde.SetValue("U_exped", 0, "0")
                    _DsIde.SetValue("U_receb", 0, "0")
                Else
                    _DsIde.SetValue("U_exped", 0, "1")
                    _DsIde.SetValue("U_receb", 0, "1")
                End If
                _DsIde.SetValue("U_dest", 0, "1")
                _DsIde.SetValue("U_tpDocNf", 0, "0")
                _DsIde.SetValue("U_tpImp", 0, "1")
                _DsIde.SetValue("U_indGlobalizado", 0, "0")
                _DsIde.SetValue("U_CRT", 0, "3")
                _DsIde.SetValue("U_verCte", 0, _Config.VerCte)
                ' Uses the same culture-based formatting as U_vRec: grouping dots are removed and
                ' the decimal comma becomes a dot.
                _DsIde.SetValue("U_vTotTrib", 0, GetvTotTrib().ToString("n").Replace(".", "").Replace(",", "."))
                AddServicesComponents()
                ' The caption changes only when a new default row was built; a stored row leaves
                ' the button caption unchanged.
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        End Sub

        ''' <summary>
        ''' Binds the identification fields to the loaded data source. Because it runs after
        ''' LoadDataSources, the version read here from the stored document replaces the current
        ''' version set while a default row was built.
        ''' </summary>
        Private Sub SetDataSourceIde()
            'o sbo chama reload automatico quando adicionado uma data source
            _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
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
            txtCrt.DataBind.SetBound(True, _DsIde.TableName, "U_CRT")
            txtVer.DataBind.SetBound(True, _DsIde.TableName, "U_verCte")
            ' The globalized checkbox is not data-bound. It is checked only when U_indGlobalizado
            ' is exactly "1" at the moment of this call.
            ckCTeGl.Checked = _DsIde.GetValue("U_indGlobalizado", 0) = "1"
            txtObsG.DataBind.SetBound(True, _DsIde.TableName, "U_xObs")
            txtChvMM.DataBind.SetBound(True, _DsIde.TableName, "U_chCTeMM")
        End Sub

        ''' <summary>
        ''' Lists the identification table's fields with their .NET types. U_DocEntry and U_ObjType
        ''' are the only entries passed True, and they are the same two fields GetConditionsDoc
        ''' filters on.
        ''' </summary>
        Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
            Dim List As New List(Of CrudUserTable.FieldType)
            List.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
            List.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
            List.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
            List.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
            List.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            List.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            List.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
            List.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
            List.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
            List.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
            List.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
            List.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
            List.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
            List.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_CRT", GetType(String), False))
            List.Add(New CrudUserTable.FieldType("U_verCte", GetType(String), False))
            Return List
        End Function


        Private Sub AddValidValuesTpImp()
            ' Offers a single print-type option, so "1" is the only selectable value.
            txt10.SBOComboBox.ValidValues.Add("1", "Retrato")
        End Sub
        Private Sub AddValidValuesTpAmb()
            ' The environment combo accepts "1" and "2". LoadDataSourceIde fills it from
            ' _Config.AmbienteCTe as text, so the configuration should hold one of these values.
            txt13.SBOComboBox.ValidValues.Add("1", "Produção")
            txt13.SBOComboBox.ValidValues.Add("2", "Homologação")
        End Sub

        Private Sub AddValidValuesTpCTe()
            ' The CT-e type offers codes 0, 1 and 3, with no 2. New rows start at "0".
            txt14.SBOComboBox.ValidValues.Add("0", "CT-e Normal")
            txt14.SBOComboBox.ValidValues.Add("1", "CT-e de Complemento de Valores")
            txt14.SBOComboBox.ValidValues.Add("3", "CT-e Substituto")
        End Sub

        Private Sub AddValidValuesProcEmi()
            ' Removes entries by index from the last one down to 0, so each removal leaves the
            ' remaining indexes valid. Re-adding afterwards keeps the list at exactly two entries
            ' on every Reload.
            For iValid As Integer = txt15.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
                txt15.SBOComboBox.ValidValues.Remove(iValid, SAPbouiCOM.BoSearchKey.psk_Index)
            Next

            txt15.SBOComboBox.ValidValues.Add("0", "CT-e com aplicativo do contribuinte")
            txt15.SBOComboBox.ValidValues.Add("3", "CT-e pelo contribuinte com aplicativo do Fisco")
        End Sub
    End Class
End Namespace
