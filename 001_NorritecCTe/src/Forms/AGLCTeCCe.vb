' Drives a form that creates or edits one correction event row in the @LORLEZA_CTE_EVCCECTE user
' table for a transport document, opened from an AGLCTeFrObsCCe parent form. Show stores the
' document keys, reads the stored XML, then loads the event row or inserts and saves a new one,
' binds the fields and builds the correction-line grid. Saving needs that XML, and it is undone
' when the previous event for the same document has a status other than 135. Buttons save, delete,
' send the event, email it or print it, each picking a version-specific class from _VerCte, and
' most then refresh the parent's event grid. Correction lines are opened in AGLCTeCCe2 forms from
' a grid click or a right-click menu item, and _Application carries the application events until
' DisposeFRM clears it.
Imports SAPbouiCOM

Namespace Forms
Partial Public Class AGLCTeCCe
    Inherits B1.Forms.Adapters.FormAdapter

    Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Private _Config As Models.ConfigCTeModel

    Public ReadOnly Property Config() As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

#Region "Load"

    Private _FrmCte As AGLCTeFrObsCCe
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _tpAmb As String
    Private _chCTe As String
    Private _Code As String
    Private _BPLID As Integer
    Private _VerCte As String
    Private _Xml100 As String

    ''' <summary>
    ''' Code defaults to "-1", so the Code condition matches no saved row and a new event is
    ''' inserted, numbered and saved. The XML must be read before the data source loads, because
    ''' that load can save and saving needs the XML. The grid comes last because its query key is
    ''' the loaded row's Code. On any failure the form is closed, and unfreezing is wrapped in its
    ''' own Try because the form may already be gone.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrObsCCe, ByVal DocEntry As Integer, ByVal ObjType As Integer, ByVal tpAmb As String, ByVal chCTe As String, ByVal BplId As Integer, ByVal verCte As String, Optional Code As String = "-1")
        Try
            MyBase.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            Me._FrmCte = FrmCte
            Me._DocEntry = DocEntry
            ' ObjType arrives as an Integer and is kept as a String, since it is formatted into
            ' queries and written to a string user field.
            Me._ObjType = ObjType
            Me._Code = Code
            Me._tpAmb = tpAmb
            Me._chCTe = chCTe
            Me._BPLID = BplId
            Me._VerCte = verCte
            Me._Config = Controllers.ConfigCTeController.GetConfigCTe(_BPLID)
            ' Assigning the WithEvents field attaches the item, right-click and menu handlers
            ' below; DisposeFRM detaches them by clearing it.
            Me._Application = SBOApplication
            GetXml100()
            Me.LoadDataSourceEvCCeCTe()
            Me.SetDataSourceEvCCeCTe()
            Me.AddValidValuesCombos()
            LoadGridInfCorrecao()

            Me.SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            Me.SBOForm.Close()
        Finally
            Try
                Me.SBOForm.Freeze(False)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Version "2" reads U_XmlEnv through the v400 query, and any other value reads U_XmlRet. If no
    ''' row is found, _Xml100 keeps its previous value, Nothing on a new form, and SaveEvCCeCTe then
    ''' refuses to save.
    ''' </summary>
    Private Sub GetXml100()
        Dim SQLQuery As String
        Dim oRecordset As SAPbobsCOM.Recordset

        oRecordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        If _VerCte = 2 Then
            SQLQuery = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.GetXml100v400.R"), _DocEntry, _ObjType)
            oRecordset.DoQuery(SQLQuery)

            If Not oRecordset.EoF Then
                _Xml100 = oRecordset.Fields.Item("U_XmlEnv").Value
            End If
        Else
            SQLQuery = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.GetXml100.R"), _DocEntry, _ObjType)

            oRecordset.DoQuery(SQLQuery)

            If Not oRecordset.EoF Then
                _Xml100 = oRecordset.Fields.Item("U_XmlRet").Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills status, reason and protocol from the row selected by _Code. When the query returns
    ''' nothing, the three fields keep whatever they showed before.
    ''' </summary>
    Private Sub ShowStatus()
        Dim SQLQuery As String
        Dim oRecordset As SAPbobsCOM.Recordset

        SQLQuery = String.Format(Controllers.QueryController.GetQuery("LORLEZACteCCe.ShowStatus.R") _
                               , _Code)

        oRecordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        oRecordset.DoQuery(SQLQuery)

        If Not oRecordset.EoF Then
            txtStatus.Value = oRecordset.Fields.Item("U_cStat").Value
            txtxStu.Value = oRecordset.Fields.Item("U_xMotivo").Value
            txtProtoc.Value = oRecordset.Fields.Item("U_nRec").Value
        End If
    End Sub

#End Region

#Region "DataSource"

    Private _DsEvCCeCTe As DBDataSource

    ''' <summary>
    ''' A single equality condition on Code = _Code, so a query returns at most the one event row
    ''' the form is editing.
    ''' </summary>
    Private Function GetConditionsEvCCeCTe() As Conditions
        Dim oConditions As Conditions
        Dim oCondition As Condition

        oConditions = New Conditions()

        oCondition = oConditions.Add()

        oCondition.Alias = "Code"

        oCondition.Operation = BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    ''' <summary>
    ''' The DBDataSource is added to the form only once and then re-queried on every call. btnUP
    ''' calls this again after saving with _Code updated, so the second call finds the row and only
    ''' refreshes the status fields.
    ''' </summary>
    Private Sub LoadDataSourceEvCCeCTe()
        If _DsEvCCeCTe Is Nothing Then
            _DsEvCCeCTe = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_EVCCECTE")
        End If

        _DsEvCCeCTe.Query(GetConditionsEvCCeCTe)

        ' No matching row means a new event: it is filled from the Show arguments, saved (which
        ' can throw), given copies of the previous event's correction lines, and the parent grid
        ' is refreshed to list it.
        If _DsEvCCeCTe.Size = 0 Then
            _DsEvCCeCTe.InsertRecord(0)

            _DsEvCCeCTe.SetValue("U_tpAmb", 0, _tpAmb)
            _DsEvCCeCTe.SetValue("U_chCTe", 0, _chCTe)
            _DsEvCCeCTe.SetValue("U_nSeqEvento", 0, GetNextSeqEvento)
            _DsEvCCeCTe.SetValue("U_DocEntry", 0, _DocEntry)
            _DsEvCCeCTe.SetValue("U_ObjType", 0, _ObjType)

            Me.SaveEvCCeCTe()
            Me.CopyPreviousCCes()
            _FrmCte.LoadGridEvCCeCTe()
        Else
            ShowStatus()
        End If
    End Sub

    ''' <summary>
    ''' Returns the query's Maior column plus one, so a highest existing sequence of 2 gives 3. When
    ''' the query returns no row, the first event gets 1.
    ''' </summary>
    Private Function GetNextSeqEvento() As Integer
        Dim SQLQuery As String
        Dim oRecordset As SAPbobsCOM.Recordset

        SQLQuery = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.GetNextSeqEvento.R"), _DocEntry, _ObjType)

        oRecordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        oRecordset.DoQuery(SQLQuery)

        If Not oRecordset.EoF Then
            Return oRecordset.Fields.Item("Maior").Value + 1
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Binding to the data source table makes the three fields show, and write back, row 0 of
    ''' _DsEvCCeCTe.
    ''' </summary>
    Private Sub SetDataSourceEvCCeCTe()
        txt1.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_tpAmb")
        txt2.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_chCTe")
        txt3.DataBind.SetBound(True, _DsEvCCeCTe.TableName, "U_nSeqEvento")
    End Sub

#End Region

#Region "FieldMap"

    Private Function GetFieldsMapEvCCeCTe() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        GetFieldsMapEvCCeCTe = New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        GetFieldsMapEvCCeCTe.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        GetFieldsMapEvCCeCTe.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTe", GetType(String), False))
        GetFieldsMapEvCCeCTe.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nSeqEvento", GetType(Integer), True))
        GetFieldsMapEvCCeCTe.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        GetFieldsMapEvCCeCTe.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
    End Function

#End Region

#Region "ValidValues"

    Private Sub AddValidValuesCombos()
        AddValidValuesTpAmb()
    End Sub

    ''' <summary>
    ''' Each Show runs on a new form instance, so the two values are added to an empty combo once
    ''' per form.
    ''' </summary>
    Private Sub AddValidValuesTpAmb()
        txt1.SBOComboBox.ValidValues.Add("1", "Produção")
        txt1.SBOComboBox.ValidValues.Add("2", "Homologação")
    End Sub

#End Region

#Region "PreviousCCes"

    ''' <summary>
    ''' Each correction line of the earlier event is copied into a new row linked to this event.
    ''' Columns are copied by name, so every column the query returns must exist as a user field in
    ''' LORLEZA_CTE_INFCORRECAO. An Add failure stops the loop, and rows already added remain.
    ''' </summary>
    Private Sub CopyPreviousCCes()
        Dim SQLQuery As String
        Dim oRecordset As SAPbobsCOM.Recordset
        Dim oUserTable As SAPbobsCOM.UserTable

        SQLQuery = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.CopyPreviousCCes.R") _
                               , _DocEntry _
                               , _ObjType _
                               , _DsEvCCeCTe.GetValue("Code", 0).Trim)

        oRecordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        oRecordset.DoQuery(SQLQuery)

        ' The key is recomputed for every row, so each successful Add raises the maximum used by
        ' the next one. A maximum of 41 gives "00000042", then "00000043".
        If Not oRecordset.EoF Then
            Do While Not oRecordset.EoF
                oUserTable = Controllers.UserTableController.GetUserTable("LORLEZA_CTE_INFCORRECAO", Nothing)
                oUserTable.Code = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_INFCORRECAO") + 1).ToString.PadLeft(8, "0"c)
                oUserTable.Name = oUserTable.Code
                oUserTable.UserFields.Fields.Item("U_CodeCCeCTe").Value = _DsEvCCeCTe.GetValue("Code", 0).Trim

                For i As Integer = 0 To oRecordset.Fields.Count - 1
                    oUserTable.UserFields.Fields.Item(oRecordset.Fields.Item(i).Name).Value = oRecordset.Fields.Item(i).Value
                Next

                If oUserTable.Add <> 0 Then
                    Throw New Exception(Me.SBOCompany.GetLastErrorDescription())
                End If

                oRecordset.MoveNext()
            Loop
        End If
    End Sub

#End Region

#Region "Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Events from other forms are ignored, and only before-action events are handled. Editing a
    ''' field or picking a combo value, except leaving with Tab, sets the button caption to
    ''' "Atualizar", so the next click saves instead of closing.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If (pVal.EventType = BoEventTypes.et_VALIDATE) Or (pVal.EventType = BoEventTypes.et_COMBO_SELECT) Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_CLICK Then
                    ' Every click is forwarded; LoadFrmInfCorrecao itself keeps only clicks on the
                    ' correction grid.
                    LoadFrmInfCorrecao(pVal)
                ElseIf pVal.EventType = BoEventTypes.et_FORM_CLOSE Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub _Application_RightClickEvent(ByRef eventInfo As ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = Me.SBOForm.UniqueID Then
            AddRightClick("RcAddInfCorrecao", "Adicionar linha", _ItemGridInfCorrecao.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu ID joins the form UID and the name, for example "F_5_RcAddInfCorrecao", so forms
    ''' open at the same time do not share an entry. It is added under menu "1280" only on the
    ''' before-action right-click over the given item; every other right-click removes it. Errors
    ''' are swallowed, which also covers removing an entry that does not exist.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As ContextMenuInfo)
        Try
            Dim IDMenu As String = String.Format("{0}_{1}", Me.SBOForm.UniqueID, UniqueID)

            If (eventInfo.ItemUID = UIDItemRef) And (eventInfo.BeforeAction) Then
                Dim oMenus As SAPbouiCOM.Menus
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams

                oMenus = _Application.Menus.Item("1280").SubMenus
                oCreationPackage = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = BoMenuType.mt_STRING
                oCreationPackage.UniqueID = IDMenu
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(IDMenu)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Menu events from every form arrive here. CreateFrmInfCorrecao ignores any ID not built from
    ''' this form's UID.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmInfCorrecao(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the WithEvents handlers, so a closed form stops receiving
    ''' application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DtInfCorrecao = Nothing
        _DsEvCCeCTe = Nothing

        Me._Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                ' The caption is the state: "OK" means nothing has changed since the last save, so
                ' the click only closes the form.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    Me.SaveEvCCeCTe()
                    _Code = _DsEvCCeCTe.GetValue("Code", 0).Trim
                    Me.LoadDataSourceEvCCeCTe()
                    _FrmCte.LoadGridEvCCeCTe()
                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    ''' <summary>
    ''' Requires the XML read by GetXml100, runs the CRUD validation before saving, and then reads
    ''' the Code held by the data source after the save. The previous-event check runs after the
    ''' save, so a rejected new row is first written and then removed.
    ''' </summary>
    Private Sub SaveEvCCeCTe()

        If String.IsNullOrEmpty(_Xml100) Then
            Throw New Exception("CC-e será permitido apenas quando CT-e estiver autorizado.")
        End If

        Dim oCrudEvCCeCTe As Entities.Crud.CrudEvCCeCTe = New Entities.Crud.CrudEvCCeCTe(_DsEvCCeCTe,
                                                                                          GetFieldsMapEvCCeCTe, Me.SBOCompany)

        oCrudEvCCeCTe.Validate()
        oCrudEvCCeCTe.Save()

        _Code = _DsEvCCeCTe.GetValue("Code", 0).Trim

        ValidatePreviousCCeStatus()

    End Sub

    ''' <summary>
    ''' The query takes the document keys and the current Code. When it returns a row with a Code
    ''' and a cStat other than "135", the current event row is removed and an exception stops the
    ''' caller. An empty result passes the check, for example on a document's first event.
    ''' </summary>
    Private Sub ValidatePreviousCCeStatus()
        Dim CodigoEvento As String = ""
        Dim Status As String = ""
        Dim SQLQuery As String
        Dim oRecordset As SAPbobsCOM.Recordset

        SQLQuery = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.ValidatePreviousCCeStatus.R") _
                                 , _DocEntry _
                                 , _ObjType _
                                 , _DsEvCCeCTe.GetValue("Code", 0).Trim)

        oRecordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        oRecordset.DoQuery(SQLQuery)

        If Not oRecordset.EoF Then
            CodigoEvento = oRecordset.Fields.Item("Code").Value
            Status = oRecordset.Fields.Item("cStat").Value
        End If

        If (CodigoEvento <> "") And (Status <> "135") Then
            Dim oCrudEvCCeCTe As Entities.Crud.CrudEvCCeCTe = New Entities.Crud.CrudEvCCeCTe(_DsEvCCeCTe,
                                                                                              GetFieldsMapEvCCeCTe, Me.SBOCompany)
            oCrudEvCCeCTe.Remove()
            Throw New Exception("Criação de um novo evento somente permitida quando evento anterior for autorizado. Status = 135.")
        End If

    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If Me.SBOApplication.MessageBox("Confirma exclusão?", , "Sim", "Não") = 1 Then
                    Dim oCrudEvCCeCTe As Entities.Crud.CrudEvCCeCTe = New Entities.Crud.CrudEvCCeCTe(_DsEvCCeCTe,
                                                                                                      GetFieldsMapEvCCeCTe, Me.SBOCompany)
                    ' The correction grid's data table is registered as a related set before
                    ' Remove, so removal can cover the event's correction lines as well.
                    oCrudEvCCeCTe.AddRelationship(_DtInfCorrecao, "Correções")
                    oCrudEvCCeCTe.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridEvCCeCTe()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub btnEvCCe_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEvCCe.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' Status 135 blocks resending. After a send, the data source (with the return event)
                ' and, through ShowStatus, status, reason and protocol are read again.
                If txtStatus.Value = "135" Then
                    Throw New Exception("Status atual da CC-e não permite atualização.")
                End If
                If Me.SBOApplication.MessageBox("Confirma o envio?", , "Sim", "Não") = 1 Then
                    Me.EnviarCce()
                    _DsEvCCeCTe.Query(GetConditionsEvCCeCTe)
                    _FrmCte.LoadGridEvCCeCTe()
                    ShowStatus()
                    Me.SBOApplication.StatusBar.SetText("Evento processo. Veja a resposta da SEFAZ no campo 'Motivo do Status'.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                End If
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
                Me.SBOApplication.MessageBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Version "2" sends through envCCeCTe400, and any other value through envCCeCTe300. Both use
    ''' the parent form's Config, not the _Config loaded in Show.
    ''' </summary>
    Private Sub EnviarCce()
        If _VerCte = 2 Then
            Dim NewCCe As SEFAZInterfaces.envCCeCTe400 = New SEFAZInterfaces.envCCeCTe400(_DocEntry, _ObjType, _Code, _FrmCte.Config)
            NewCCe.evCCeCTe()
        Else
            Dim NewCCe As SEFAZInterfaces.envCCeCTe300 = New SEFAZInterfaces.envCCeCTe300(_DocEntry, _ObjType, _Code, _FrmCte.Config)
            NewCCe.evCCeCTe()
        End If

    End Sub

    Private Sub btnEnvPN_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' The button stays disabled while the confirmation and sending run and is
                ' re-enabled in Finally, even when sending throws.
                btnEnvPN.Enabled = False
                If Me.SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") = 1 Then
                    Me.SBOApplication.SetStatusBarMessage($"Gerando e-mail. Aguarde...", BoMessageTime.bmt_Medium, False)
                    If _VerCte = 2 Then
                        ' The email is keyed by the return-event code held in the data source,
                        ' which changes only after the row is re-queried, for example after
                        ' sending.
                        SEFAZInterfaces.enviadorCTev400.envCTeEmail(_DsEvCCeCTe.GetValue("U_CodeRetEveCte", 0).Trim)
                    Else
                        SEFAZInterfaces.enviadorCTev300.envCTeEmail(_DsEvCCeCTe.GetValue("U_CodeRetEveCte", 0).Trim)
                    End If
                    Me.SBOApplication.StatusBar.SetText($"Envio realizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If
            Catch ex As Exception
                Dim message As String = ex.Message

                If Not (ex.InnerException Is Nothing) Then
                    message = $"{message} - {ex.InnerException.ToString}"
                End If

                ' The status bar shows only the outer message, while the message box below also
                ' shows the inner exception's full text.
                Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
                Me.SBOApplication.MessageBox(message)
            Finally
                btnEnvPN.Enabled = True
            End Try
        End If
    End Sub

    Private Sub btnImpCCe_et_Click(FormUID As String, ByRef pVal As ItemEvent, ByRef bubbleEvent As Boolean) Handles btnImpCCe.et_CLICK
        If btnImpCCe.Enabled Then
            If pVal.ActionSuccess Then
                Try
                    Me.SBOApplication.SetStatusBarMessage("Gerando CCe. Aguarde...", BoMessageTime.bmt_Medium, False)

                    ' The return-event code is read from the bound data source, so it reflects the
                    ' row last loaded, saved or sent.
                    Using NewReport As New Controllers.CCeCreatorBySa(_DocEntry, _ObjType, _BPLID, "57", _Code, _DsEvCCeCTe.GetValue("U_CodeRetEveCte", 0).Trim, _VerCte, _Config)
                        ' The Using block disposes the report generator even when Generate throws.
                        NewReport.Generate(True)
                    End Using

                    Me.SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)
                Catch ex As Exception
                    Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
                    Me.SBOApplication.MessageBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

#Region "Grid Info Correcao"

    Private _DtInfCorrecao As SAPbouiCOM.DataTable
    Private _ItemGridInfCorrecao As Item
    Private _GridInfCorrecao As Grid

    ''' <summary>
    ''' The data table is filled before the grid is set up, because the grid's column captions refer
    ''' to columns the query returns.
    ''' </summary>
    Public Sub LoadGridInfCorrecao()
        Me.SetDataSourceGridInfCorrecao()
        Me.CreateGridInfCorrecao()
    End Sub

    ''' <summary>
    ''' The data table is added once per form and cleared before each query, so reloading replaces
    ''' the rows instead of adding to them. The key is the current event's Code.
    ''' </summary>
    Private Sub SetDataSourceGridInfCorrecao()
        If _DtInfCorrecao Is Nothing Then
            _DtInfCorrecao = Me.SBOForm.DataSources.DataTables.Add("_DtInfC")
        End If

        _DtInfCorrecao.Clear()

        'GET Key
        Dim Key As String = Me._DsEvCCeCTe.GetValue("Code", 0).ToString.Trim

        Dim SQLQuery As String = String.Format(Controllers.QueryController.GetQuery("AGLCTeCCe.SetDataSourceGridInfCorrecao.R"), Key)

        _DtInfCorrecao.ExecuteQuery(SQLQuery)
    End Sub

    Private Sub CreateGridInfCorrecao()
        ' The grid item is created only once, 20 pixels below lblOC and on the same panes, so it
        ' shows on the same tab. Later calls only reapply the column settings to the refreshed
        ' data.
        If _ItemGridInfCorrecao Is Nothing Then
            Dim oItemBase As Item = lblOC.SBOItem
            _ItemGridInfCorrecao = Me.SBOForm.Items.Add("_GridInfC", BoFormItemTypes.it_GRID)

            _ItemGridInfCorrecao.Visible = True
            _ItemGridInfCorrecao.Top = oItemBase.Top + 20
            _ItemGridInfCorrecao.Left = oItemBase.Left
            _ItemGridInfCorrecao.Height = 150
            _ItemGridInfCorrecao.Width = lblOC.Width
            _ItemGridInfCorrecao.FromPane = oItemBase.FromPane
            _ItemGridInfCorrecao.ToPane = oItemBase.ToPane

            _GridInfCorrecao = _ItemGridInfCorrecao.Specific
            _GridInfCorrecao.DataTable = _DtInfCorrecao
        End If

        With _GridInfCorrecao
            .Columns.Item("U_grupoAlterado").TitleObject.Caption = "Grupo alterado"
            .Columns.Item("U_campoAlterado").TitleObject.Caption = "Nome campo modificado"
            .Columns.Item("U_valorAlterado").TitleObject.Caption = "Valor de alteração"
            .Columns.Item("U_nroItemAlterado").TitleObject.Caption = "Indice do valor alterado"

            ' Code is hidden but kept in the data table, because LoadFrmInfCorrecao reads it to
            ' open the clicked line.
            .Columns.Item("Code").Visible = False

            For i As Integer = 0 To .Columns.Count - 1
                ' All columns are read-only; lines are added or changed only through AGLCTeCCe2
                ' forms.
                .Columns.Item(i).Editable = False
            Next

            .SelectionMode = BoMatrixSelect.ms_Single
            .AutoResizeColumns()
        End With
    End Sub

    Private Sub CreateFrmInfCorrecao(MenuUID As String)
        Try
            Dim ID As String = String.Format("{0}_RcAddInfCorrecao", Me.SBOForm.UniqueID)

            ' "-1" as the last argument makes AGLCTeCCe2 open a new correction line under the
            ' current event. A grid click passes an existing line's Code instead.
            If MenuUID = ID Then
                Dim Code As String = Me._DsEvCCeCTe.GetValue("Code", 0).ToString.Trim

                Dim FrmInfCorrecao As New AGLCTeCCe2
                FrmInfCorrecao.Show(Me, txt2.SBOEditText.Value, _Xml100, Code, _VerCte, "-1")
            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any click on the form passes through here. Only clicks on the grid open the line, mapping
    ''' pVal.Row (a grid row) to the DataTable row index.
    ''' </summary>
    Private Sub LoadFrmInfCorrecao(ByRef pVal As ItemEvent)
        If pVal.ItemUID = Me._ItemGridInfCorrecao.UniqueID Then
            Try
                'GET KEY
                Dim FatherKey As String = Me._DsEvCCeCTe.GetValue("Code", 0).ToString.Trim
                'GET KEY ITEM
                Dim ItemKey As String = Me._DtInfCorrecao.GetValue("Code", Me._GridInfCorrecao.GetDataTableRowIndex(pVal.Row)).ToString.Trim

                Dim FrmInfCorrecao As New AGLCTeCCe2
                FrmInfCorrecao.Show(Me, txt2.SBOEditText.Value, _Xml100, FatherKey, _VerCte, ItemKey)
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region


#End Region

End Class
End Namespace
