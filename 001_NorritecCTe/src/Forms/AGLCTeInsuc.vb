' Records a CT-e delivery-failure event (type 1) or the cancellation of one (type 2) for a single
' document, stores it in a user table and sends it to SEFAZ. Show first captures the document
' context. GetLastStatus then reads the latest stored status and protocols. LoadDataSourceInfInsuc
' loads the matching record, or builds a new row whose event type depends on that status, and the
' NF-e key grid is filled for that row's event sequence. The btnUP caption switches between
' "Atualizar", meaning pending edits to save, and "OK", meaning close, and key and combo events
' drive that switch. Once the event's SEFAZ protocol column is filled, ValidateStatus blocks
' saving, removal and resending.
Imports Norritec.CTe.Controllers
Imports System.Runtime.InteropServices
Imports SAPbouiCOM
Imports SAPbobsCOM
Imports Norritec.CTe.Interfaces
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Norritec.CTe.SEFAZInterfaces
Imports Norritec.CTe.DAO
Imports Norritec.CTe.Models
Imports Norritec.CTe.Entities.CRUD
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Report
Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.Xml
Imports System.Security.Permissions
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Norritec.CTe.Forms

Namespace Forms
''' <summary>
''' Uses SBOForm, SBOApplication and SBOCompany from the adapter base. The fields below are filled
''' by the Show overload, which must run before any other member.
''' </summary>
Public Class AGLCTeInsuc
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loaded for the branch in Show and passed to both SEFAZ senders.
    ''' </summary>
    Private _Config As ConfigCTeModel

    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' Parent form whose LoadGridEvInsuc is called after a save from btnUP, a confirmed send or a
    ''' removal.
    ''' </summary>
    Private _FrmCte As AGLCTeFrObsCCe

    ''' <summary>
    ''' Document context copied from the Show arguments. DocEntry and ObjType key every query and
    ''' both user tables.
    ''' </summary>
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _tpAmb As String
    Private _chCTe As String
    ''' <summary>
    ''' Defaults to "-1" in Show. SaveInfInsuc replaces it with the saved record's Code, so later
    ''' reloads and sends target that record.
    ''' </summary>
    Private _Code As String
    Private _BPLID As Integer
    ''' <summary>
    ''' "1" makes a new record offer the multiple-event prompt.
    ''' </summary>
    Private _Globaliz As String
    ''' <summary>
    ''' Filled by GetLastStatus. _cStat and _nRecIE decide the type of a new row, and _tpEvento is
    ''' also placeholder {0} of GetNextSeqEvento.
    ''' </summary>
    Private _nRec As String
    Private _cStat As String
    Private _nRecIE As String
    Private _tpEvento As String

    ''' <summary>
    ''' Always read and written at row 0.
    ''' </summary>
    Private _DsInfInsuc As DBDataSource

    ''' <summary>
    ''' Runs its steps in a fixed order. GetLastStatus comes before LoadDataSourceInfInsuc, which
    ''' needs the status and protocols. LoadDataSourceInfInsuc comes before SetDataSourceInfInsuc
    ''' and the grid, which read U_tpEvento and U_nSeqEvento from row 0. Any exception, including
    ''' GetLastStatus refusing a CT-e without a protocol, goes to the status bar and closes the
    ''' form.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrObsCCe, DocEntry As Integer, ObjType As Integer, tpAmb As String _
                , chCTe As String, BplId As Integer, Optional Globaliz As String = "0", Optional Code As String = "-1")
        Try
            Me.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            ' Frozen so the loading steps do not repaint one by one; the Finally block unfreezes
            ' it.
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' The Integer argument is stored as a String and used as text in queries and data
            ' sources.
            _ObjType = ObjType
            _BPLID = BplId
            _tpAmb = tpAmb
            _chCTe = chCTe
            _Code = Code
            _Globaliz = Globaliz
            ' Assigning the WithEvents field attaches the ItemEvent and MenuEvent handlers, so
            ' this form reacts to application events only from here on.
            _Application = SBOApplication
            _Config = ConfigCTeController.GetConfigCTe(_BPLID)
            txtChave.Value = _chCTe

            GetLastStatus()

            LoadDataSourceInfInsuc()
            SetDataSourceInfInsuc()
            'carrega as combos e as opcoes
            AddValidValuesCombos()
            'carrega o GridChaveNFe
            LoadGridChaveNFe()

            ' The trimmed text is compared with the enum numerically, so "2" equals Cancelamento.
            ' If the matching protocol column is already filled, the send button starts disabled.
            If _DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Cancelamento Then
                lblProtIE.Caption = "Nº Protocolo Cancelamento"
                If Not String.IsNullOrEmpty(_DsInfInsuc.GetValue("U_nProtCIE", 0).Trim) Then btnEnv.Enabled = False
            ElseIf _DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Insucesso And Not String.IsNullOrEmpty(_DsInfInsuc.GetValue("U_nProtIE", 0).Trim) Then
                btnEnv.Enabled = False
            End If

            Me.SBOApplication.StatusBar.SetText(String.Empty, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            SBOForm.Close()
        Finally
            ' The Catch branch may already have closed the form, so a failing unfreeze is ignored.
            Try
                Me.SBOForm.Freeze(False)
            Catch
            End Try
        End Try

    End Sub

    Private Sub GetLastStatus()
        ' Cleared first so that, when neither query returns a row, the check at the end sees an
        ' empty protocol.
        _nRec = ""
        _cStat = ""
        _nRecIE = ""
        _tpEvento = ""
        ' {0} is DocEntry and {1} is ObjType. A row here supplies the last event's status and
        ' protocols.
        Dim sQuery = String.Format(QueryController.GetQuery("AGLCTeInsuc.GetStatusInsuc.R"), _DocEntry, _ObjType)
        Dim oRs As SAPbobsCOM.Recordset = Me.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(sQuery)

        If Not oRs.EoF Then
            _nRec = oRs.Fields.Item("U_nProt").Value
            _cStat = oRs.Fields.Item("U_cStat").Value
            _nRecIE = oRs.Fields.Item("U_nProtIE").Value
            _tpEvento = oRs.Fields.Item("U_tpEvento").Value
        Else
            ' With no stored event, only U_nRec is taken from this second query, and _cStat stays
            ' empty, so a new record becomes type 1.
            sQuery = String.Format(QueryController.GetQuery("AGLCTeInsuc.GetStatus100.R"), _DocEntry, _ObjType)
            oRs = Me.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            oRs.DoQuery(sQuery)

            If Not oRs.EoF Then
                _nRec = oRs.Fields.Item("U_nRec").Value
            End If

        End If

        ' Without a protocol from either query the form refuses to open; Show's Catch shows this
        ' message and closes it.
        If String.IsNullOrEmpty(_nRec) Then Throw New Exception("Insucesso da entrega será permitido apenas quando CT-e estiver autorizado.")


    End Sub

    ''' <summary>
    ''' Three equality conditions joined by AND. The last one sets no Relationship because nothing
    ''' follows it. The query returns the row for this document whose Code equals _Code.
    ''' </summary>
    Private Function GetConditionsInfInsuc() As SAPbouiCOM.Conditions

        Dim conditions As SAPbouiCOM.Conditions
        Dim condition As SAPbouiCOM.Condition

        conditions = New SAPbouiCOM.Conditions

        condition = conditions.Add()
        condition.Alias = "U_DocEntry"
        condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        condition.CondVal = _DocEntry
        condition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

        condition = conditions.Add()
        condition.Alias = "U_ObjType"
        condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        condition.CondVal = _ObjType
        condition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

        condition = conditions.Add()
        condition.Alias = "Code"
        condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        condition.CondVal = _Code

        Return conditions

    End Function

    ''' <summary>
    ''' Loads the record for the current conditions. When none is found it builds a new row 0 in
    ''' memory, and that row is not saved until SaveInfInsuc. A found record is left as loaded.
    ''' </summary>
    Private Sub LoadDataSourceInfInsuc()
        If _DsInfInsuc Is Nothing Then
            _DsInfInsuc = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFINSUC")
        End If
        _DsInfInsuc.Query(GetConditionsInfInsuc)

        ' "S" forces a type-1 event even when the last status is "135".
        Dim _Multi As String = "N"

        'verifica se é uma ocorrencia unica
        If _DsInfInsuc.Size = 0 Then
            'se for multiplo, alerta que pode ser incluida uma para todas as chaves
            If _Globaliz = "1" Then
                ' MessageBox returns the 1-based index of the pressed button, so 2 is "Não".
                If Me.SBOApplication.MessageBox("Confirma multiplo Insucesso de entrega?", , "Sim", "Não") = 2 Then
                    _Multi = "N"
                Else : _Multi = "S"
                End If
            End If
            ' Example: _cStat "135" and no multiple prompt gives a type-2 row, which carries
            ' _nRecIE in U_nProtIE. Any other status, or a confirmed multiple event, gives a
            ' type-1 row.
            If _cStat <> "135" Or _Multi = "S" Then
                ' Set before GetNextSeqEvento, which reads _tpEvento as placeholder {0}.
                _tpEvento = 1
                _DsInfInsuc.InsertRecord(0)
                _DsInfInsuc.SetValue("U_tpEvento", 0, 1)
                _DsInfInsuc.SetValue("U_tpAmb", 0, _tpAmb)
                _DsInfInsuc.SetValue("U_nProt", 0, _nRec)
                _DsInfInsuc.SetValue("U_nSeqEvento", 0, GetNextSeqEvento)
                _DsInfInsuc.SetValue("U_DocEntry", 0, _DocEntry)
                _DsInfInsuc.SetValue("U_ObjType", 0, _ObjType)
                ' LoadInfNFe reads U_nSeqEvento from row 0, so it must run after that value is set
                ' above.
                LoadInfNFe()
            Else
                _tpEvento = 2
                _DsInfInsuc.InsertRecord(0)
                _DsInfInsuc.SetValue("U_tpEvento", 0, 2)
                _DsInfInsuc.SetValue("U_tpAmb", 0, _tpAmb)
                _DsInfInsuc.SetValue("U_nProt", 0, _nRec)
                _DsInfInsuc.SetValue("U_nProtIE", 0, _nRecIE)
                _DsInfInsuc.SetValue("U_nSeqEvento", 0, GetNextSeqEvento)
                _DsInfInsuc.SetValue("U_DocEntry", 0, _DocEntry)
                _DsInfInsuc.SetValue("U_ObjType", 0, _ObjType)
                ' A new cancellation row is unsaved, so the next click on btnUP saves it instead
                ' of closing.
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns "Maior" + 1 for this event type and document, or 1 when no row comes back. Example:
    ''' Maior 2 gives sequence 3.
    ''' </summary>
    Private Function GetNextSeqEvento() As Integer
        Dim sQuery = String.Format(QueryController.GetQuery("AGLCTeInsuc.GetNextSeqEvento.R"), _tpEvento, _DocEntry, _ObjType)
        Dim oRs As SAPbobsCOM.Recordset = Me.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(sQuery)
        If Not oRs.EoF Then
            Return oRs.Fields.Item("Maior").Value + 1
        Else
            Return 1
        End If
    End Function

    Private Sub SetDataSourceInfInsuc()
        ' Binding ties each control to row 0, so edits change the data source that the CRUD
        ' classes read.
        txtAmb.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_tpAmb")
        txtEve.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_tpEvento")
        txtDTen.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_DtTentativaEntrega")
        txtHTen.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_HrTentativaEntrega")
        txtProt.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_nProt")
        txtMotiv.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_tpMotivo")
        txtNTen.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_nTentativa")
        txtJust.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_xJustMotivo")
        txtLatit.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_latitude")
        txtLongi.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_longitude")
        ' One protocol box shows U_nProtIE for a failure event and U_nProtCIE for a cancellation;
        ' Show relabels it for the latter.
        If _DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Insucesso Then
            txtProtIE.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_nProtIE")
        Else : txtProtIE.DataBind.SetBound(True, _DsInfInsuc.TableName, "U_nProtCIE")
        End If
    End Sub

    ''' <summary>
    ''' Column names and .NET types handed to CrudInfInsuc for Validate, Save and Remove. Each name
    ''' must match a column of the bound table.
    ''' </summary>
    Private Function GetFieldsMapInfInsuc() As List(Of CrudUserTable.FieldType)
        Dim l_FieldsMap As New List(Of CrudUserTable.FieldType)

        l_FieldsMap.Add(New CrudUserTable.FieldType("U_tpEvento", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_nProt", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_nProtIE", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_nTentativa", GetType(Integer), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_tpMotivo", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_xJustMotivo", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_latitude", GetType(Double), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_longitude", GetType(Double), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_DtTentativaEntrega", GetType(DateTime), False))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_HrTentativaEntrega", GetType(DateTime), False))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        l_FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return l_FieldsMap

    End Function

    ''' <summary>
    ''' Runs on every Show. The combo keys match the values stored in the bound columns.
    ''' </summary>
    Private Sub AddValidValuesCombos()
        AddValidValuesTpEvento()
        AddValidValuesTpAmb()
        AddvalidValuesTpMotivo()
    End Sub

    Private Sub AddValidValuesTpEvento()
        ' Keys "1" and "2" match the TpEvento values compared throughout the form.
        txtEve.SBOComboBox.ValidValues.Add("1", "Insucesso na Entrega do CT-e")
        txtEve.SBOComboBox.ValidValues.Add("2", "Cancelamento do Insucesso de Entrega do CT-e")
    End Sub

    Private Sub AddValidValuesTpAmb()
        txtAmb.SBOComboBox.ValidValues.Add("1", "Produção")
        txtAmb.SBOComboBox.ValidValues.Add("2", "Homologação")
    End Sub

    Private Sub AddvalidValuesTpMotivo()
        txtMotiv.SBOComboBox.ValidValues.Add("1", "Recebedor não encontrado")
        txtMotiv.SBOComboBox.ValidValues.Add("2", "Recusa do recebedor")
        txtMotiv.SBOComboBox.ValidValues.Add("3", "Endereço inexistente")
        txtMotiv.SBOComboBox.ValidValues.Add("4", "Outros (exige informar justificativa)")
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach whenever it is assigned.
    ''' </summary>
    Dim WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Application events arrive for every form, so only this form's UID is handled, and only
    ''' before the action.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or
                   pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it does not mark the record as changed.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then

                    ' Opens the NF-e key detail form for the clicked grid row.
                    LoadFrmChaveNFe(pVal)

                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then

                    ' Setting _Application to Nothing detaches both handlers, so a closed form
                    ' stops receiving events.
                    DisposeFRM()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Not filtered by form here; CreateFrmChaveNFe compares against this form's own menu ID.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent

        If Not pVal.BeforeAction Then
            CreateFrmChaveNFe(pVal.MenuUID)
        End If

    End Sub

    Private Sub DisposeFRM()
        _DsInfInsuc = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' Caption "OK" means nothing is pending, so the click closes the form. Otherwise the record is
    ''' checked, saved and the parent grid refreshed. If any step throws, the caption stays
    ''' "Atualizar" and the message is shown.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ValidateStatus()
                    SaveInfInsuc()
                    _FrmCte.LoadGridEvInsuc()
                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs only for failure events, so cancellations are saved without it.
    ''' </summary>
    Private Sub SaveInfInsuc()
        Dim CrudInfInsuc As New CrudInfInsuc(_DsInfInsuc, GetFieldsMapInfInsuc, SBOCompany)
        If _DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Insucesso Then
            CrudInfInsuc.Validate()
        End If
        CrudInfInsuc.Save()
        ' Example: a new row saved with Code "15" sets _Code to "15", so a later
        ' LoadDataSourceInfInsuc finds that row instead of building another.
        _Code = _DsInfInsuc.GetValue("Code", 0).Trim

    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' ValidateStatus runs before the prompt, so a record with a protocol never reaches removal.
    ''' </summary>
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ValidateStatus()
                ' Here button 1 is "Sim".
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim CrudInfInsuc As New CrudInfInsuc(_DsInfInsuc, GetFieldsMapInfInsuc, SBOCompany)
                    CrudInfInsuc.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridEvInsuc()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' VB And binds tighter than Or, so the test reads (type 1 and U_nProtIE filled) or (type 2 and
    ''' U_nProtCIE filled).
    ''' </summary>
    Private Sub ValidateStatus()
        If _DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Insucesso _
            And Not String.IsNullOrEmpty(_DsInfInsuc.GetValue("U_nProtIE", 0).Trim) _
            Or (_DsInfInsuc.GetValue("U_tpEvento", 0).Trim = TpEvento.Cancelamento _
            And Not String.IsNullOrEmpty(_DsInfInsuc.GetValue("U_nProtCIE", 0).Trim)) Then
            Throw New Exception("Evento autrizado pelo SEFAZ, não pode ser alterado/removido.")
        End If
    End Sub

    ''' <summary>
    ''' Saves first, so the sender gets the saved _Code and the current field values, then sends the
    ''' event type held in row 0.
    ''' </summary>
    Private Sub btnEnv_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnv.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' Disabled while working, so a second click cannot start another send.
                btnEnv.Enabled = False
                SaveInfInsuc()
                btnUP.SBOButton.Caption = "OK"
                Dim sTpEvento As String = _DsInfInsuc.GetValue("U_tpEvento", 0).Trim
                Dim nSeqEvento As String = _DsInfInsuc.GetValue("U_nSeqEvento", 0).Trim
                If sTpEvento = TpEvento.Insucesso Then
                    If Me.SBOApplication.MessageBox("Confirma o envio para SEFAZ para Insucesso na entrega do CT-e?.", 2, "Sim", "Não") = 1 Then
                        Me.SBOApplication.SetStatusBarMessage("Enviando CT-e para SEFAZ. Aguarde...", BoMessageTime.bmt_Medium, False)
                        ' Only the failure sender receives the event sequence number.
                        Dim envInsucCTe400 As New envInsucCTe400(_DocEntry, _ObjType, sTpEvento, _chCTe, _tpAmb, _Code, _Config, nSeqEvento)
                        envInsucCTe400.evInsucCTe()
                        Me.SBOApplication.SetStatusBarMessage("Envio realizado, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", BoMessageTime.bmt_Medium, False)
                        ' Reloads by the saved _Code, so the bound fields show the stored record
                        ' and no new row is built.
                        LoadDataSourceInfInsuc()
                        _FrmCte.LoadGridEvInsuc()
                    End If
                Else
                    If Me.SBOApplication.MessageBox("Confirma solicitação de Cancelamento Insucesso na entrega do CT-e?.", 2, "Sim", "Não") = 1 Then
                        Me.SBOApplication.SetStatusBarMessage("Aguarde...", BoMessageTime.bmt_Medium, False)
                        Dim envCancInsucCTe400 As New envCancInsucCTe400(_DocEntry, _ObjType, sTpEvento, _chCTe, _tpAmb, _Code, _Config)
                        envCancInsucCTe400.evCancInsucCTe()
                        Me.SBOApplication.SetStatusBarMessage("Cancelamento de Insucesso realizado.", BoMessageTime.bmt_Medium, False)
                        _FrmCte.LoadGridEvInsuc()
                        LoadDataSourceInfInsuc()
                    End If
                End If

            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message)
            Finally
                Try
                    ' Runs after success, error or a declined prompt. The button is re-enabled
                    ' only while the event has no protocol, because ValidateStatus throws
                    ' otherwise.
                    ValidateStatus()
                    btnEnv.Enabled = True
                Catch
                    btnEnv.Enabled = False
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Used as a one-row buffer: each NF-e key is written into row 0 and saved as its own record.
    ''' </summary>
    Private _DsInsucNFe As DBDataSource

    ''' <summary>
    ''' Copies the document's NF-e keys into the key table for the current event sequence. This
    ''' happens only once per sequence.
    ''' </summary>
    Private Sub LoadInfNFe()
        If _DsInsucNFe Is Nothing Then
            _DsInsucNFe = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INSUCNFE")
        End If
        Dim nSeqEvento As String = _DsInfInsuc.GetValue("U_nSeqEvento", 0).Trim
        Dim sQuery = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInsucNFe.R"), _DocEntry, _ObjType, nSeqEvento)
        Dim oRs As SAPbobsCOM.Recordset = Me.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(sQuery)

        ' Keys already stored for this sequence mean nothing is copied, so reopening the form adds
        ' no duplicates.
        If Not oRs.EoF Then Exit Sub

        sQuery = String.Format(QueryController.GetQuery("enviCTe.LoadInfNFe.R"), _DocEntry, _ObjType)
        oRs = Me.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(sQuery)
        If Not oRs.EoF Then
            While Not oRs.EoF
                ' Clearing leaves the buffer empty, so each pass inserts a fresh row 0 for one
                ' key.
                _DsInsucNFe.Clear()

                If _DsInsucNFe.Size = 0 Then
                    _DsInsucNFe.InsertRecord(0)
                End If
                _DsInsucNFe.SetValue("U_DocEntry", 0, _DocEntry)
                _DsInsucNFe.SetValue("U_ObjType", 0, _ObjType)
                _DsInsucNFe.SetValue("U_chNFe", 0, oRs.Fields.Item("U_chave").Value)
                _DsInsucNFe.SetValue("U_nSeqEvento", 0, _DsInfInsuc.GetValue("U_nSeqEvento", 0).Trim)

                ' The field map comes from the detail form class, so both forms save the key table
                ' with the same columns.
                Dim CrudInsucNFe As New CrudInsucNFe(_DsInsucNFe, AGLCTeInsucNFe.GetFieldsMapInsucNfe, SBOCompany)
                CrudInsucNFe.Validate()
                CrudInsucNFe.Save()

                oRs.MoveNext()
            End While
        End If
    End Sub


    ''' <summary>
    ''' Values match the combo keys and the U_tpEvento column; comparisons with the trimmed column
    ''' text convert that text to a number.
    ''' </summary>
    Enum TpEvento
        Insucesso = 1
        Cancelamento = 2
    End Enum


#Region "GridChaveNFe"

    ''' <summary>
    ''' Filled by the same query LoadInfNFe uses to detect existing keys.
    ''' </summary>
    Private _DtInsucNFe As SAPbouiCOM.DataTable

    Private _ItemGridChaveNFe As Item
    Private _GridChaveNFe As Grid

    ''' <summary>
    ''' Must run after LoadDataSourceInfInsuc, because the query needs U_nSeqEvento from row 0.
    ''' </summary>
    Public Sub LoadGridChaveNFe()
        SetDataSourceGridChaveNFe()
        CreateGridChaveNFe()
    End Sub

    Private Sub SetDataSourceGridChaveNFe()
        If _DtInsucNFe Is Nothing Then
            _DtInsucNFe = SBOForm.DataSources.DataTables.Add("_DtChNFe")
        End If
        _DtInsucNFe.Clear()

        Dim nSeqEvento As String = _DsInfInsuc.GetValue("U_nSeqEvento", 0).Trim
        Dim sQuery = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInsucNFe.R"), _DocEntry, _ObjType, nSeqEvento)

        _DtInsucNFe.ExecuteQuery(sQuery)

    End Sub

    ''' <summary>
    ''' The grid item is created once; later calls only re-apply the column settings to the
    ''' refreshed DataTable.
    ''' </summary>
    Private Sub CreateGridChaveNFe()
        If _ItemGridChaveNFe Is Nothing Then

            Dim ItemRef As Item = lblChNFe.SBOItem


            _ItemGridChaveNFe = SBOForm.Items.Add("_GridObsF", BoFormItemTypes.it_GRID)
            _ItemGridChaveNFe.Visible = True
            ' Placed 20 below the label and on the label's panes, so it shows and hides with that
            ' tab.
            _ItemGridChaveNFe.Top = ItemRef.Top + 20
            _ItemGridChaveNFe.Left = ItemRef.Left
            _ItemGridChaveNFe.Height = 80
            _ItemGridChaveNFe.Width = Me.Width - 19
            _ItemGridChaveNFe.FromPane = ItemRef.FromPane
            _ItemGridChaveNFe.ToPane = ItemRef.ToPane

            _GridChaveNFe = _ItemGridChaveNFe.Specific
            _GridChaveNFe.DataTable = _DtInsucNFe
        End If

        ' The query result must include the "U_chNFe" and "Code" columns for these lookups.
        _GridChaveNFe.Columns.Item("U_chNFe").TitleObject.Caption = "Identificação do campo"


        ' Invisible columns
        _GridChaveNFe.Columns.Item("Code").Visible = False

        'ReadOnly columns 
        For i As Integer = 0 To _GridChaveNFe.Columns.Count - 1
            ' Every column is read-only; keys are edited through the detail form opened by
            ' double-click.
            _GridChaveNFe.Columns.Item(i).Editable = False
        Next

        _GridChaveNFe.SelectionMode = BoMatrixSelect.ms_Single
        _GridChaveNFe.AutoResizeColumns()
    End Sub

    Private Sub CreateFrmChaveNFe(MenuUID As String)
        Try

            ' The menu ID contains this form's UniqueID, so a menu click meant for another open
            ' instance is ignored.
            Dim MenuCanc As String = String.Format("{0}_RcAddObsFisco", SBOForm.UniqueID)

            If MenuUID = MenuCanc Then
                Dim Frm As New AGLCTeInsucNFe
                ' Passes "-1" as the Code, the same value Show uses as its default.
                Frm.Show(Me, _DocEntry, _ObjType, "-1")
            End If

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmChaveNFe(ByRef pVal As ItemEvent)
        ' Only double-clicks on the key grid with a non-negative row open the detail form.
        If pVal.ItemUID = _ItemGridChaveNFe.UniqueID AndAlso pVal.Row >= 0 Then
            ' The Code of the picked row tells the detail form which key record to load.
            Dim LnCode As String = _DtInsucNFe.GetValue("Code", pVal.Row).ToString().Trim()

            Dim Frm As New AGLCTeInsucNFe
            Frm.Show(Me, _DocEntry, _ObjType, LnCode)
        End If
    End Sub

#End Region
End Class
End Namespace
