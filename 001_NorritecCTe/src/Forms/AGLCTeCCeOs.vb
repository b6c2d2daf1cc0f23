' Drives a form that keeps one CC-e event for a CT-e OS document, together with its correction
' lines, and sends, e-mails and prints that event. Show stores the document identifiers and loads
' the stored XML. It then loads the event row into the @LORLEZA_CTE_EVCCECTE data source, or
' creates it, binds the header fields and builds the correction grid. After each save the event's
' Code is read back from row 0 of that data source, and it keys the grid query, the copy of
' earlier corrections and the child form opened from the grid. A save needs the XML to be present
' and any earlier event to have status 135; every create, save, delete or send reloads the parent
' form's event grid.
Imports Norritec.CTe.Models
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.SEFAZInterfaces
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
''' <summary>
''' Form adapter that reports changes to the AGLCTeOsFrCCe passed to Show by calling its
''' LoadGridEvCCeCTe.
''' </summary>
Public Class AGLCTeCCeOs
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Atributos"

    ''' <summary>
    ''' Configuration for the branch in _BPLID, fetched in Show and passed to the print builder.
    ''' </summary>
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Parent form; its LoadGridEvCCeCTe is called after every change to the event, and its Config
    ''' is given to the senders.
    ''' </summary>
    Private _FrmCte As AGLCTeOsFrCCe
    Private _DocEntry As Integer
    ''' <summary>
    ''' Kept as text; it is used in the query formats and written to U_ObjType.
    ''' </summary>
    Private _ObjType As String
    Private _tpAmb As String
    Private _chCTe As String
    ''' <summary>
    ''' Code of the event row. With the default "-1", rows with Code "-1" are queried, and when none
    ''' is found a new event is created. After each save it holds the saved Code.
    ''' </summary>
    Private _Code As String
    Private _BPLID As Integer
    Private _VerCte As String
    ''' <summary>
    ''' Filled by GetXml100. While it is Nothing or empty, SaveEvCCeCTe refuses to save.
    ''' </summary>
    Private _Xml100 As String

    ''' <summary>
    ''' Holds a single event; every read and write uses row 0.
    ''' </summary>
    Private _DsEvCCeCTe As SAPbouiCOM.DBDataSource

#End Region

    ''' <summary>
    ''' Classe do formulário / Adapter
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Propriedades"

    ''' <summary>
    ''' Nothing until Show has run.
    ''' </summary>
    Public ReadOnly Property Config As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

#End Region
#Region "Métodos do Formulário"

    ''' <summary>
    ''' The order matters. The fields must be set before GetXml100 and the queries use them, and the
    ''' event row must exist before binding, combo values and the grid, which reads its Code. Any
    ''' exception is shown and the form is closed. The form is always unfrozen, and errors from
    ''' unfreezing are ignored.
    ''' </summary>
    Public Shadows Sub Show(ByRef FrmCte As AGLCTeOsFrCCe, DocEntry As Integer, ObjType As Integer, tpAmb As String, chCTe As String, BplId As Integer, verCte As String, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            Me._FrmCte = FrmCte
            Me._DocEntry = DocEntry
            Me._ObjType = ObjType
            Me._Code = Code
            Me._tpAmb = tpAmb
            Me._chCTe = chCTe
            Me._BPLID = BplId
            Me._VerCte = verCte
            Me._Config = ConfigCTeController.GetConfigCTe(_BPLID)

            ' Assigning the WithEvents field attaches the item, right-click and menu handlers
            ' below. DisposeFRM sets it to Nothing again.
            _Application = SBOApplication

            ' This must run before LoadDataSourceEvCCeCTe, because creating a new event saves at
            ' once and SaveEvCCeCTe needs _Xml100.
            GetXml100()

            LoadDataSourceEvCCeCTe()
            SetDataSourceEvCCeCTe()
            AddValidValuesCombos()
            LoadGridInfCorrecao()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Me.SBOForm.Close()
        Finally
            Try
                Me.SBOForm.Freeze(False)
            Catch
            End Try
        End Try
    End Sub

    Private Sub GetXml100()
        ' Only U_XmlEnv of the first row is used. With no row, _Xml100 keeps its earlier value.
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeOSCCe.GetXml100.R"), Me._DocEntry, Me._ObjType)
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sql)
        If Not rs.EoF Then
            _Xml100 = rs.Fields.Item("U_XmlEnv").Value
        End If
    End Sub

    Private Sub ShowStatus()
        ' Copies status, reason and receipt number of the event with _Code into the text fields.
        ' With no row the fields stay as they were.
        Dim sql As String = String.Format(QueryController.GetQuery("LORLEZACteCCe.ShowStatus.R"), Me._Code)
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sql)

        If Not rs.EoF Then

            txtStatus.Value = rs.Fields.Item("U_cStat").Value
            txtxStu.Value = rs.Fields.Item("U_xMotivo").Value
            txtProtoc.Value = rs.Fields.Item("U_nRec").Value

        End If
    End Sub

    ''' <summary>
    ''' One condition, Code equal to _Code, so Query loads at most the row with that user-table key.
    ''' </summary>
    Private Function GetConditionsEvCCeCTe() As SAPbouiCOM.Conditions
        Dim conditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim condition As SAPbouiCOM.Condition

        condition = conditions.Add()
        condition.Alias = "Code"
        condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        condition.CondVal = Me._Code

        Return conditions
    End Function

    Private Sub LoadDataSourceEvCCeCTe()
        If (_DsEvCCeCTe Is Nothing) Then
            _DsEvCCeCTe = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_EVCCECTE")
        End If

        _DsEvCCeCTe.Query(GetConditionsEvCCeCTe)

        ' Size 0 means no event matched _Code. A row is built in memory with the next sequence
        ' number and saved at once, and then corrections of earlier events are copied to it.
        If (_DsEvCCeCTe.Size = 0) Then
            _DsEvCCeCTe.InsertRecord(0)
            _DsEvCCeCTe.SetValue("U_tpAmb", 0, _tpAmb)
            _DsEvCCeCTe.SetValue("U_chCTe", 0, _chCTe)
            ' For example, a highest existing sequence of 2 gives 3 here.
            _DsEvCCeCTe.SetValue("U_nSeqEvento", 0, GetNextSeqEvento())
            _DsEvCCeCTe.SetValue("U_DocEntry", 0, _DocEntry)
            _DsEvCCeCTe.SetValue("U_ObjType", 0, _ObjType)

            SaveEvCCeCTe()
            ' This runs after the save because it reads the new Code, which the data source holds
            ' only once the row is saved.
            CopyPreviousCCes()

            ' Refreshes the parent so the new event appears in its list.
            _FrmCte.LoadGridEvCCeCTe()
        Else
            ' An existing event only needs its status fields filled.
            ShowStatus()
        End If

    End Sub

    Private Function GetNextSeqEvento() As Integer
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeCCe.GetNextSeqEvento.R"), Me._DocEntry, Me._ObjType)
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sql)

        If Not rs.EoF Then
            ' Maior is the highest sequence found for this document, so 2 returns 3. When the
            ' query returns no row, the sequence starts at 1.
            Return rs.Fields.Item("Maior").Value + 1
        Else
            Return 1
        End If
    End Function

    Private Sub SetDataSourceEvCCeCTe()
        ' txt1 is the environment combo, txt2 the key whose value is passed to AGLCTeCCe2Os, and
        ' txt3 the sequence number, all bound to row 0.
        txt1.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_tpAmb")
        txt2.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_chCTe")
        txt3.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_nSeqEvento")
    End Sub

    ''' <summary>
    ''' Field list with types that is given to each CrudEvCCeCTe built here for validate, save and
    ''' remove.
    ''' </summary>
    Private Function GetFieldsMapEvCCeCTe() As List(Of CrudUserTable.FieldType)
        Dim fields As New List(Of CrudUserTable.FieldType)

        fields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_chCTe", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_nSeqEvento", GetType(Int32), True))
        fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
        fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fields
    End Function

    Private Sub AddValidValuesCombos()
        AddValidValuesTpAmb()
    End Sub

    Private Sub AddValidValuesTpAmb()
        ' Valid values for the combo bound to U_tpAmb; the code 1 or 2 is what is stored.
        txt1.SBOComboBox.ValidValues.Add("1", "Produção")
        txt1.SBOComboBox.ValidValues.Add("2", "Homologação")
    End Sub

    ''' <summary>
    ''' Copies correction lines returned for earlier events of the same document into
    ''' LORLEZA_CTE_INFCORRECAO. Each copy is linked to the new event through U_CodeCCeCTe.
    ''' </summary>
    Private Sub CopyPreviousCCes()
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeCCe.CopyPreviousCCes.R"), _DocEntry, _ObjType, _DsEvCCeCTe.GetValue("Code", 0).Trim)
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sql)

        If Not rs.EoF Then

            While Not rs.EoF

                Dim userTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_INFCORRECAO", Nothing)

                ' The Code is the highest existing Code plus one, padded to eight digits, so a
                ' maximum of 41 gives "00000042". It is computed again for each row, so each Add
                ' sees the one before it.
                userTable.Code = (UserTableController.GetMaxCode("LORLEZA_CTE_INFCORRECAO") + 1).ToString.PadLeft(8, "0"c)
                userTable.Name = userTable.Code
                userTable.UserFields.Fields.Item("U_CodeCCeCTe").Value = _DsEvCCeCTe.GetValue("Code", 0).Trim

                ' Every column the query returns is written to the user field of the same name.
                ' The query must select only columns that exist as user fields of
                ' LORLEZA_CTE_INFCORRECAO.
                For i As Integer = 0 To rs.Fields.Count - 1
                    userTable.UserFields.Fields.Item(rs.Fields.Item(i).Name).Value = rs.Fields.Item(i).Value
                Next

                ' A nonzero result means the add failed. The copy stops with the company's last
                ' error, and lines already added are kept.
                If (userTable.Add() <> 0) Then
                    Throw New Exception(SBOCompany.GetLastErrorDescription)
                End If

                rs.MoveNext()
            End While

        End If
    End Sub


#End Region

#Region "Eventos do Application"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Receives item events for every open form, so only this form's before-action events are
    ''' handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction = True Then

                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    ' Any key except Tab, or a combo selection, sets the caption to "Atualizar",
                    ' so the next click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then  'Evento de click duplo na grid de informações de correção.

                    ' A double-click on the correction grid opens that line for editing.
                    LoadFrmInfCorrecao(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then

                    ' Releases references so this instance stops reacting to application events.
                    DisposeFRM()

                End If
            End If
        End If
    End Sub

    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = Me.SBOForm.UniqueID Then
            ' Offers "Adicionar linha" only when the right-click is on the correction grid.
            AddRightClick("RcAddInfCorrecao", "Adicionar linha", _ItemGridInfCorrecao.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu id joins the form UID and the suffix, so each open form has its own. Before a
    ''' right-click on UIDItemRef the entry is added under menu "1280". Any other right-click event,
    ''' on another item or after the action, removes it. Errors from adding an existing entry or
    ''' removing a missing one are ignored.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim UIDmenu As String = String.Format("{0}_{1}", Me.SBOForm.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim subMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim menuItem As SAPbouiCOM.MenuCreationParams = CType(_Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)

                menuItem.Type = SAPbouiCOM.BoMenuType.mt_STRING
                menuItem.UniqueID = UIDmenu
                menuItem.String = Descricao
                menuItem.Enabled = True
                subMenus.AddEx(menuItem)

            Else
                _Application.Menus.RemoveEx(UIDmenu)

            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Menu events arrive from every form. CreateFrmInfCorrecao acts only on this form's menu id.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then

            CreateFrmInfCorrecao(pVal.MenuUID)

        End If
    End Sub

    ''' <summary>
    ''' Formulário fechado, liberando os objetos da memória.
    ''' </summary>
    Private Sub DisposeFRM()
        ' Setting _Application to Nothing detaches the Handles clauses from the application
        ' events.
        _DtInfCorrecao = Nothing
        _DsEvCCeCTe = Nothing
        _Application = Nothing
    End Sub

#End Region

#Region "Eventos Controles"

    ''' <summary>
    ''' The caption chooses the action. "OK" closes the form. Otherwise the row is saved and
    ''' reloaded by its Code, the parent is refreshed and the caption goes back to "OK". On error
    ''' the caption stays as it was.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If (pVal.Action_Success = True) Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveEvCCeCTe()
                    ' _Code is read again so that the reload query finds the saved row.
                    Me._Code = _DsEvCCeCTe.GetValue("Code", 0).Trim
                    LoadDataSourceEvCCeCTe()

                    _FrmCte.LoadGridEvCCeCTe()

                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saving is refused until the stored XML is present. The row is then validated and saved, its
    ''' Code is read back and the earlier event is checked.
    ''' </summary>
    Private Sub SaveEvCCeCTe()
        If String.IsNullOrEmpty(Me._Xml100) Then
            Throw New Exception("CC-e será permitido apenas quando CT-e OS estiver autorizado.")
        End If
        Dim mcd As New CrudEvCCeCTe(_DsEvCCeCTe, GetFieldsMapEvCCeCTe, SBOCompany)
        mcd.Validate()
        mcd.Save()

        Me._Code = _DsEvCCeCTe.GetValue("Code", 0).Trim
        ' This check needs the saved Code, so it comes after the save. When it fails, it removes
        ' the row that was just saved.
        ValidatePreviousCCeStatus()
    End Sub

    ''' <summary>
    ''' Reads Code and cStat from the first row of a query keyed by document, type and current Code.
    ''' If that row has a cStat other than 135, the event just saved is removed and an error is
    ''' thrown. With no row, the save stands.
    ''' </summary>
    Private Sub ValidatePreviousCCeStatus()
        Dim _CodeEv As String = ""
        Dim _cStat As String = ""
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeCCe.ValidatePreviousCCeStatus.R"), Me._DocEntry, _ObjType, Me._DsEvCCeCTe.GetValue("Code", 0).Trim)
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sql)

        If Not rs.EoF Then
            _CodeEv = rs.Fields.Item("Code").Value
            _cStat = rs.Fields.Item("cStat").Value
        End If

        If (_CodeEv <> "") And (_cStat <> "135") Then
            Dim mcd As New CrudEvCCeCTe(_DsEvCCeCTe, GetFieldsMapEvCCeCTe, SBOCompany)
            mcd.Remove()
            Throw New Exception("Criação de um novo evento somente permitida quando evento anterior for autorizado. Status = 135.")
        End If
    End Sub


    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' Button 1 ("Sim") confirms the deletion.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim mcd As New CrudEvCCeCTe(_DsEvCCeCTe, GetFieldsMapEvCCeCTe, SBOCompany)
                    ' Registers the correction lines in _DtInfCorrecao under "Correções" with the
                    ' same CrudEvCCeCTe before the event is removed.
                    mcd.AddRelationship(_DtInfCorrecao, "Correções")
                    mcd.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridEvCCeCTe()
                    Me.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub btnEvCCe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEvCCe.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' An event whose shown status is already 135 cannot be sent again.
                If txtStatus.Value = "135" Then
                    Throw New Exception("Status atual da CC-e não permite atualização.")
                End If

                If SBOApplication.MessageBox("Confirma o envio?", 2, "Sim", "Não") = 1 Then

                    EnviarCce()
                    ' Re-queries row 0 so that values written during sending show on the form
                    ' before the status fields are refreshed.
                    _DsEvCCeCTe.Query(GetConditionsEvCCeCTe)
                    _FrmCte.LoadGridEvCCeCTe()
                    ShowStatus()
                    SBOApplication.StatusBar.SetText("Evento processo. Veja a resposta da SEFAZ no campo 'Motivo do Status'.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                SBOApplication.MessageBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub EnviarCce()
        ' A version equal to 2 selects envCCeCTe400, and any other value selects envCCeCTe300.
        ' Both take the document, type, event Code and the parent's configuration.
        Select Case _VerCte
            Case 2
                Dim cce As New envCCeCTe400(_DocEntry, _ObjType, _Code, _FrmCte.Config)
                cce.evCCeCTe()
            Case Else
                Dim cce As New envCCeCTe300(_DocEntry, _ObjType, _Code, _FrmCte.Config)
                cce.evCCeCTe()
        End Select
    End Sub

    Private Sub btnEnvPN_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
        If pVal.ActionSuccess Then
            Try

                ' Disabled while the e-mail is generated. The Finally block enables it again on
                ' success, failure or refusal.
                btnEnvPN.Enabled = False

                If SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") = 1 Then

                    SBOApplication.SetStatusBarMessage("Gerando e-mail. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, False)

                    ' The e-mail is keyed by U_CodeRetEveCte of the event row, not by the event
                    ' Code.
                    Dim Code = _DsEvCCeCTe.GetValue("U_CodeRetEveCte", 0).Trim

                    ' CDbl converts the version text. A value that is not numeric throws into the
                    ' Catch below.
                    If CDbl(_VerCte) = 2 Then
                        enviadorCTev400.envCTeEmail(Code, Nothing)
                    Else
                        enviadorCTev300.envCTeEmail(Code, Nothing)
                    End If

                    SBOApplication.StatusBar.SetText("Envio realizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            Catch ex As Exception
                Dim message As String = ex.Message
                ' The message box also shows the inner exception's text when there is one.
                If Not ex.InnerException Is Nothing Then
                    message = String.Concat(message, " - ", ex.InnerException.ToString)
                End If
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
                SBOApplication.MessageBox(message)
            Finally
                btnEnvPN.Enabled = True
            End Try
        End If
    End Sub

    Private Sub btnImpCCe_et_Click(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef bubbleEvent As Boolean) Handles btnImpCCe.et_CLICK
        If btnImpCCe.Enabled Then
            If pVal.ActionSuccess Then
                Try
                    SBOApplication.SetStatusBarMessage("Gerando CCe OS. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, False)
                    ' The builder takes document, type, branch, the fixed "67", event Code,
                    ' U_CodeRetEveCte, version and configuration. Using disposes it after
                    ' Generate.
                    Using CCeBuilder As New CCeCreatorBySa(_DocEntry, _ObjType, _BPLID, "67", _Code, _DsEvCCeCTe.GetValue("U_CodeRetEveCte", 0).Trim, _VerCte, _Config)
                        CCeBuilder.Generate(True)
                    End Using
                    SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
                    SBOApplication.MessageBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

#End Region

#Region "Grid Informações Correção"

    ''' <summary>
    ''' Correction lines of the current event, the grid item and its Grid object, all created once
    ''' and reused.
    ''' </summary>
    Private _DtInfCorrecao As SAPbouiCOM.DataTable
    Private _ItemGridInfCorrecao As SAPbouiCOM.Item
    Private _GridInfCorrecao As SAPbouiCOM.Grid

    ''' <summary>
    ''' Re-queries the lines first, so the grid shows current data each time it is called.
    ''' </summary>
    Public Sub LoadGridInfCorrecao()
        SetDataSourceGridInfCorrecao()
        CreateGridInfCorrecao()
    End Sub

    Private Sub SetDataSourceGridInfCorrecao()

        If _DtInfCorrecao Is Nothing Then
            ' The DataTable is added to the form only once and is cleared before each query.
            _DtInfCorrecao = Me.SBOForm.DataSources.DataTables.Add("_DtInfC")
        End If

        _DtInfCorrecao.Clear()
        ' Lines are selected by the Code of the event in row 0.
        Dim nrCCeCTe As String = _DsEvCCeCTe.GetValue("Code", 0).ToString.Trim
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeCCe.SetDataSourceGridInfCorrecao.R"), nrCCeCTe)

        _DtInfCorrecao.ExecuteQuery(sql)
    End Sub

    Private Sub CreateGridInfCorrecao()

        ' The item is created only on the first call. It sits 20 points below lblOC, has the same
        ' width and shows on the same panes.
        If _ItemGridInfCorrecao Is Nothing Then

            Dim ItemRefer As SAPbouiCOM.Item = Me.lblOC.SBOItem

            _ItemGridInfCorrecao = Me.SBOForm.Items.Add("_GridInfC", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfCorrecao.Visible = True
            _ItemGridInfCorrecao.Top = ItemRefer.Top + 20
            _ItemGridInfCorrecao.Left = ItemRefer.Left
            _ItemGridInfCorrecao.Height = 150
            _ItemGridInfCorrecao.Width = lblOC.Width

            _ItemGridInfCorrecao.FromPane = ItemRefer.FromPane
            _ItemGridInfCorrecao.ToPane = ItemRefer.ToPane

            ' Specific gives the Grid object behind the item, which is kept for column settings
            ' and row lookups.
            _GridInfCorrecao = _ItemGridInfCorrecao.Specific

            'Associando o SBO Grid ao DataTable
            _GridInfCorrecao.DataTable = _DtInfCorrecao

        End If

        'Setando o alias dos campos
        _GridInfCorrecao.Columns.Item("U_grupoAlterado").TitleObject.Caption = "Grupo alterado"
        _GridInfCorrecao.Columns.Item("U_campoAlterado").TitleObject.Caption = "Nome campo modificado"
        _GridInfCorrecao.Columns.Item("U_valorAlterado").TitleObject.Caption = "Valor de alteração"
        _GridInfCorrecao.Columns.Item("U_nroItemAlterado").TitleObject.Caption = "Indice do valor alterado"

        'Desabilitando a edição de cada coluna
        _GridInfCorrecao.Columns.Item("Code").Visible = False
        ' Every column is read-only, and lines are changed only through AGLCTeCCe2Os. The hidden
        ' Code column is still read on double-click.
        For x As Integer = 0 To _GridInfCorrecao.Columns.Count - 1
            _GridInfCorrecao.Columns.Item(x).Editable = False
        Next
        _GridInfCorrecao.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        'Setando o AutoResizeColumns
        _GridInfCorrecao.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Opens AGLCTeCCe2Os for a new line, passing "-1" as the line code along with the txt2 value,
    ''' the XML and the event Code.
    ''' </summary>
    Private Sub CreateFrmInfCorrecao(ByVal MenuUID As String)
        Try
            Dim UIDmenu As String = String.Format("{0}_RcAddInfCorrecao", Me.SBOForm.UniqueID)
            If MenuUID = UIDmenu Then

                Dim nroCCeCTe As String = _DsEvCCeCTe.GetValue("Code", 0).ToString.Trim

                Dim form = New AGLCTeCCe2Os
                form.Show(Me, txt2.SBOEditText.Value, _Xml100, nroCCeCTe, "-1")

            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Função para carregar uma informação de correção da grid no formulário AGLCTeCCe2Os.
    ''' </summary>
    ''' <param name="pVal">Informação do item da linha clicada</param>
    ''' <remarks></remarks>
    Private Sub LoadFrmInfCorrecao(ByRef pVal As SAPbouiCOM.ItemEvent)
        ' Double-clicks on other items are ignored.
        If pVal.ItemUID = _ItemGridInfCorrecao.UniqueID Then
            Try

                Dim nroCCeCTe As String = _DsEvCCeCTe.GetValue("Code", 0).ToString.Trim 'Variável para guardar a chave da informação
                ' pVal.Row is a grid row, so it is mapped to the DataTable row index.
                Dim nroCodigo As String = _DtInfCorrecao.GetValue("Code", _GridInfCorrecao.GetDataTableRowIndex(pVal.Row)).ToString.Trim    'Variável para guardar o numero do código do registro
                Dim form = New AGLCTeCCe2Os
                ' Opens the same child form as the context menu, but with the clicked line's Code,
                ' so an existing line is edited.
                form.Show(Me, txt2.SBOEditText.Value, _Xml100, nroCCeCTe, nroCodigo)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try

        End If

    End Sub

#End Region

End Class
End Namespace
