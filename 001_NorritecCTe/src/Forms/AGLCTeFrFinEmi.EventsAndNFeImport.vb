' Handles the SAP Business One UI events of a CT-e completion form. It sends item, right-click and
' menu events to per-grid helpers, saves the header and substitute CT-e data when the user
' updates, and imports NF-e XML files into a user table. Most members share the form's data
' sources (_Doc, _DsIde and the grid tables), which DisposeFRM clears when the form closes. The
' caption of btnUP carries state between handlers: edits set it to "Atualizar" and a successful
' save sets it to "OK". The municipality zoom keeps its target text boxes in fields until the
' zoom's selection event writes into them.
Imports System.IO.Compression
Imports System.Reflection
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Web.Services.Protocols
Imports System.Diagnostics.CodeAnalysis
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports Norritec.CTe.Entities.Crud.Interface
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace Forms
Partial Public Class AGLCTeFrFinEmi
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Choose FromList"

#End Region

#Region "Pasta 1"
#End Region

#Region "Grids Pasta Cte Sub"

#End Region


#Region "Pasta 7"

#End Region

    ''' <summary>
    ''' The application raises this event for every open form, so the UID check limits the work to
    ''' this form. Before the action, an edit or click resets btnUP's caption to "Atualizar", which
    ''' btnUP_et_CLICK reads to decide between saving and closing.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String,
                                       ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        Try

            If FormUID = SBOForm.UniqueID Then
                'Before Action
                If pVal.BeforeAction Then

                    If pVal.EventType = BoEventTypes.et_KEY_DOWN Or
                 pVal.EventType = BoEventTypes.et_CLICK Then

                        ' A Tab keystroke only moves focus, so it leaves the caption alone; any
                        ' other key or a click marks the form as changed.
                        If Not pVal.CharPressed = vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If

                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then

                        ' A double click on a listed row opens its detail window; each loader
                        ' acts only on its own grid.
                        LoadFrmInfNFe(pVal)
                        LoadFrmInfNf(pVal)
                        LoadFrmInfOutros(pVal)
                        LoadFrmInfNFF(pVal)
                        LoadFrmEmiDocAnt(pVal)
                        LoadFrmVeicNovos(pVal)
                        LoadFrmInfq(pVal)

                    ElseIf pVal.EventType = BoEventTypes.et_FORM_CLOSE Then
                        ' Runs before the close completes, releasing the references this instance
                        ' holds.
                        DisposeFRM()
                    End If
                Else
                    'After Action
                    If pVal.EventType = BoEventTypes.et_CHOOSE_FROM_LIST Then
                        ' Choose-from-list results are only available after the action, when the
                        ' selection has been made.
                        ChooseFromList(FormUID, pVal, BubbleEvent)
                    End If

                    If pVal.EventType = BoEventTypes.et_ITEM_PRESSED Then

                        If pVal.ItemUID = "tabF1" Then

                            ' Selecting tabF1 or tabF7 runs a validation for that tab.
                            ValidateTpDoc()

                        ElseIf pVal.ItemUID = "tabF7" Then

                            ValidateTpCteSub()

                        ElseIf pVal.ItemUID = "tabFin" Then

                            ' tabFin redirects to a sub-tab chosen by U_tpCTe: "1" clicks tabF8
                            ' and "2" clicks tabF9. Any other value leaves tabFin as the user
                            ' clicked it.
                            Select Case _DsIde.GetValue("U_tpCTe", 0).Trim()

                                Case "1"
                                    SBOForm.Items.Item("tabF8") _
                                              .Click(BoCellClickType.ct_Regular)

                                Case "2"
                                    SBOForm.Items.Item("tabF9") _
                                              .Click(BoCellClickType.ct_Regular)
                            End Select
                        End If

                        ' Toggling ckAltTom counts as an edit, so the next btnUP click saves
                        ' instead of closing.
                        If pVal.ItemUID = ckAltTom.UniqueID Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub _Application_RightClickEvent(ByRef eventInfo As ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        ' Each AddRightClick compares the clicked item with its own grid. The matching grid gets
        ' an "Adicionar linha" entry and every other grid's entry is removed, so only the clicked
        ' grid's entry stays in the menu.
        If eventInfo.FormUID = SBOForm.UniqueID Then

            'Menu de contexto da tela 7
            AddRightClick("RcAddInfNFe", "Adicionar linha", _ItemGridInfNFe.UniqueID, eventInfo)
            AddRightClick("RcAddInfNf", "Adicionar linha", _ItemGridInfNf.UniqueID, eventInfo)
            AddRightClick("RcAddInfOutros", "Adicionar linha", _ItemGridInfOutros.UniqueID, eventInfo)
            AddRightClick("RcAddInfNFF", "Adicionar linha", _ItemGridInfNFF.UniqueID, eventInfo)

            'Menu de contexto Cte Sub
            AddRightClick("RcAddEmiDocAnt", "Adicionar linha", _ItemGridEmiDocAnt.UniqueID, eventInfo)
            AddRightClick("RcAddVeicNovos", "Adicionar linha", _ItemGridVeicNovos.UniqueID, eventInfo)
            AddRightClick("RcAddInfq", "Adicionar linha", _ItemGridInfq.UniqueID, eventInfo)

        End If
    End Sub
    ''' <summary>
    ''' Runs only after the action. Every Create* call receives the chosen menu UID, and the UIDs
    ''' built by AddRightClick have the form "&lt;formUID&gt;_&lt;suffix&gt;".
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmInfNFe(pVal.MenuUID)
            CreateFrmInfNf(pVal.MenuUID)
            CreateFrmInfOutros(pVal.MenuUID)
            CreateFrmInfNFF(pVal.MenuUID)
            CreateFrmEmiDocAnt(pVal.MenuUID)
            CreateFrmVeicNovos(pVal.MenuUID)
            CreateFrmInfq(pVal.MenuUID)
        End If
    End Sub
    Private Sub txt60_et_COMBO_SELECT(ByVal FormUID As String, _
                                        ByRef pVal As SAPbouiCOM.ItemEvent, _
                                        ByRef BubbleEvent As Boolean)

    End Sub
    Private Sub txt63_et_COMBO_SELECT(ByVal FormUID As String, _
                                      ByRef pVal As SAPbouiCOM.ItemEvent, _
                                      ByRef BubbleEvent As Boolean)

    End Sub
    ''' <summary>
    ''' Assigning Nothing to the WithEvents field _Application also unhooks every handler bound with
    ''' Handles _Application, so a closed form stops reacting to events. CurrentFrmCTe is cleared
    ''' only when it refers to this form, so a reference to another open instance survives.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DtInfNFe = Nothing
        _DtInfNf = Nothing
        _DtInfOutros = Nothing
        _DtInfNFF = Nothing
        _DtVeicNovos = Nothing
        _DtEmiDocAnt = Nothing
        _DtInfq = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing
        _DsInfq = Nothing
        _DsInfCteSub = Nothing
        _Application = Nothing
        If Not CurrentFrmCTe Is Nothing Then
            If CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
                CurrentFrmCTe = Nothing
            End If
        End If

    End Sub
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String,
                                   ByRef pVal As SAPbouiCOM.ItemEvent,
                                   ByRef BubbleEvent As Boolean) _
    Handles btnCancel.et_CLICK
        ' Closing only on ActionSuccess waits until the button click has completed.
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Botão importa os arquivos XML de NF-e para o documento
    ''' </summary>
    Private Sub btnXmlNFe_et_CLICK(ByVal FormUID As String,
                                   ByRef pVal As SAPbouiCOM.ItemEvent,
                                   ByRef BubbleEvent As Boolean) _
    Handles btnXmlNFe.et_CLICK
        ' Import errors, including the "XML inválido" wrapper thrown by ImportXMLNFes, end up on
        ' the status bar instead of propagating.
        If pVal.ActionSuccess Then
            Try
                ImportXMLNFes()

            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium , True)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Importa documentos de vendas do cliente para Cte Nf
    ''' </summary>
    Private Sub btnDocSAP_et_CLICK(ByVal FormUID As String,
                 ByRef pVal As SAPbouiCOM.ItemEvent,
                 ByRef BubbleEvent As Boolean) Handles btnDocSAP.et_CLICK
        If Not pVal.BeforeAction Then

            Try
                ' The NF-e grid is reloaded only if ImportDocSap returns without throwing.
                ImportDocSap()
                LoadGridInfNFe()

            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium , True)
            End Try

        End If

    End Sub
    Private Sub btnRemove_et_CLICK(ByVal FormUID As String,
                                   ByRef pVal As SAPbouiCOM.ItemEvent,
                                   ByRef BubbleEvent As Boolean) _
               Handles btnRemove.et_CLICK
        ' U_tpDocNf selects which list is edited: 0 NF-e, 1 NF, 2 other documents, 3 NFF. The
        ' matching delete runs first, then its grid reloads to show the result.
        Select Case _DsIde.GetValue("U_tpDocNf", 0).Trim

            Case 0
                DeleteInfNFe()
                LoadGridInfNFe()

            Case 1
                DeleteInfNF()
                LoadGridInfNf()

            Case 2
                DeleteInfOutros()
                LoadGridInfOutros()

            Case 3
                DeleteInfNFF()
                LoadGridInfNFF()
        End Select
    End Sub

    ''' <summary>
    ''' Ao clicar no botão atualizar verifica o status do CT-e, grava os dados
    ''' e recarrega o formulário
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String,
                                          ByRef pVal As SAPbouiCOM.ItemEvent,
                                          ByRef BubbleEvent As Boolean) _
    Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then

                ' "OK" means nothing was edited since the last save, so the click closes the form.
                ' Any other caption leads to a save.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()

                Else
                    Dim verCTe As String
                    ' An empty U_verCte defaults the version to "1" for the status lookup.
                    verCTe = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())

                    Dim docEntry As Integer = _Doc.DocEntry
                    Dim ObjType As Integer = _Doc.DocObjectCodeEx

                    ' If the last status is one of these codes, the method throws before anything
                    ' is saved. The outer Catch shows the message in a message box and on the
                    ' status bar.
                    Select Case LastStatusController.GetLastStatus(docEntry, ObjType, SBOCompany, verCTe)

                        'PENDENTE
                        Case 100, 101, 102, 134, 135, 136
                            Throw New Exception("Status não permite atualização do CT-e.")
                    End Select

                    ' The header is saved before the substitute data. If SaveIde throws,
                    ' SaveInfCteSub is never reached and the form is not reloaded.
                    SaveIde()
                    SaveInfCteSub()

                    ' Freezing stops the form from redrawing while the data sources reload.
                    ' Finally unfreezes it even if the reload throws.
                    SBOForm.Freeze(True)

                    Try
                        LoadDataSources()
                        SetDataSources()
                    Finally
                        SBOForm.Freeze(False)
                    End Try

                    ' The parent CT-e form reloads from the same document and form type so it
                    ' reflects the saved values.
                    _FrmCte.Reload(_Doc, _DocFormType)

                    ' Setting the caption to "OK" makes the next click close the form, unless an
                    ' edit resets the caption first.
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium , True)

        End Try
    End Sub

    ''' <summary>
    ''' Cabeçalho
    ''' Gravação do UDT ide
    ''' </summary>
    Private Sub SaveIde()
        ' The CRUD object works on _DsIde through the field map. Validation is skipped when
        ' _Config.SemValidar is set, but Save runs either way and reports its own failures.
        Dim ideCrud As New Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")

        If Not _Config.SemValidar Then
            ideCrud.Validate(_CTeVersion, "AGLCTeFrFinEmi")

        End If

        ideCrud.Save()

    End Sub
    Private Sub SaveInfCteSub()
        Dim infCteSubCrud As Entities.Crud.CrudInfCteSub

        ' Substitute CT-e data is saved only when U_tpCTe is "3". For any other type, _DsInfCteSub
        ' is not written.
        If _DsIde.GetValue("U_tpCTe", 0).Trim = "3" Then

            infCteSubCrud = New CrudInfCteSub(_DsInfCteSub, GetFieldsMapInfCteSub(), SBOCompany)

            If Not _Config.SemValidar Then
                infCteSubCrud.Validate()

            End If

            infCteSubCrud.Save()

        End If

    End Sub

    Private Sub AddChooseFromListsPN(ByVal UniqueID As String, _
                                     ByRef txt As SAPbouiCOM.EditText)

        Dim ocfls As SAPbouiCOM.ChooseFromListCollection

        ocfls = SBOForm.ChooseFromLists
        Dim ocflCreationParamss As SAPbouiCOM.ChooseFromListCreationParams
        ocflCreationParamss = SBOApplication.CreateObject(BoCreatableObjectType.cot_ChooseFromListCreationParams)

        'SELECAO PN
        ocflCreationParamss.MultiSelection = False
        ' CardCode as the alias makes the chosen record's code the value placed in the text box.
        ocflCreationParamss.ObjectType = "2"
        ocflCreationParamss.UniqueID = UniqueID

        ocfls.Add(ocflCreationParamss)
        txt.ChooseFromListUID = UniqueID

        txt.ChooseFromListAlias = "CardCode"

    End Sub
    ''' <summary>
    ''' Copies the first column of the first selected row into the edit text that raised the event.
    ''' With no selection, nothing changes, and any exception is swallowed without a message.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            oCFLEvento = pVal
            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
            If oCFLEvento.SelectedObjects Is Nothing = False Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLEvento.SelectedObjects
                Dim Value As String
                Value = oDataTable.GetValue(0, 0)

                Dim txtCodigo As SAPbouiCOM.EditText
                txtCodigo = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific

                txtCodigo.Value = Value
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each chosen file is read as UTF-8, copied to a temp file, parsed into a DataSet and stored
    ''' by FillNFeTB unless its key is already issued. Any exception aborts the remaining files and
    ''' is rethrown as "XML inválido"; files stored before the failure stay stored. The grid reload
    ''' and FillCarga run only when every file succeeds.
    ''' </summary>
    Private Sub ImportXMLNFes()
        Dim ofd As New SBOOpenFileDialogHelper
        Dim nfeFile As String
        If ofd.ShowDialog() = DialogResult.OK Then
            Try
                Dim nfeFiles As List(Of String) = ofd.SelectedFiles
                Dim strContentXML As String

                Dim xmlPath As String
                Dim securityKey As String = ""
                Dim codCfop As String
                For Each nfeFile In nfeFiles

                    ' The temp file name combines the user name, stripped of special characters,
                    ' with a timestamp to the second. Files read within the same second share one
                    ' path, and WriteAllText with append False replaces the previous content
                    ' before each read. The file is deleted once it has been read.
                    xmlPath = String.Format("{0}\{1}-{2}-nfe.xml",
                                            My.Computer.FileSystem.SpecialDirectories.Temp,
                                            StringHelper.RemoveSpecialChars(SBOCompany.UserName, Nothing),
                                            Now().ToString("yyyy-MM-ddTHHmmss"))

                    ' An empty file is skipped without an error.
                    strContentXML = My.Computer.FileSystem.ReadAllText(nfeFile, System.Text.Encoding.UTF8)

                    If Not String.IsNullOrEmpty(strContentXML) Then

                        My.Computer.FileSystem.WriteAllText(xmlPath, strContentXML, False)
                        Dim ds As New DataSet
                        Try
                            ds.ReadXml(xmlPath)
                        Finally
                            My.Computer.FileSystem.DeleteFile(xmlPath)
                        End Try

                        ' The infNFe Id is a three-letter prefix followed by the 44-character
                        ' access key. Mid starting at position 4 keeps characters 4 to 47, which
                        ' is the key alone.
                        securityKey = Mid(ds.Tables("infNFe").Rows(0)("Id"), 4, 44)

                        'Se existir chave de acesso, irá retornar ela. Significa que a nota já foi emitida.
                        Dim chave As String = GetCodeChNfe(securityKey)

                        ' A non-empty result from GetCodeChNfe means the note was already issued,
                        ' so the file is not stored.
                        If String.IsNullOrEmpty(chave) Then
                            codCfop = ""
                            If ds.Tables.Contains("prod") Then
                                ' Only the first prod row is read, cut to 4 characters. Without a
                                ' prod table, the CFOP is stored as an empty string.
                                codCfop = Mid(ds.Tables("prod").Rows(0)("CFOP"), 1, 4)
                            End If

                            If Not String.IsNullOrEmpty(securityKey) Then
                                FillNFeTB(strContentXML, securityKey, codCfop)
                            End If
                        End If

                    End If

                Next

                LoadGridInfNFe()
                SBOApplication.SetStatusBarMessage("XML's importados com sucesso.", BoMessageTime.bmt_Short , False)

                FillCarga()

            Catch ex As Exception
                Throw New Exception($"XML inválido. {ex.Message}")
            End Try
        Else
            SBOApplication.SetStatusBarMessage("XML não importado.", BoMessageTime.bmt_Short , True)
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates a row in LORLEZA_CTE_INFNFE using the code returned for this document and
    ''' key. A new row takes max code + 1, left-padded with zeros to 8 characters; for example, a
    ''' max of 41 gives "00000042". Name copies Code. If Add or Update returns non-zero, an
    ''' exception is thrown with the company's last error description.
    ''' </summary>
    Private Sub FillNFeTB(xml As String, chave As String, codCfop As String)
        Dim udt As UserTable
        Dim code As String
        Dim exists As Boolean

        Const _TABLENAME = "LORLEZA_CTE_INFNFE"

        udt = UserTableController.GetUserTable(_TABLENAME, Nothing)
        code = Get_CTE_INFNFE_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, chave)
        exists = udt.GetByKey(code)

        If Not exists Then
            udt.Code = (UserTableController.GetMaxCode(_TABLENAME) + 1).ToString.PadLeft(8, "0")
            udt.Name = udt.Code
        End If

        ' These fields are written for new and existing rows alike, so re-importing replaces the
        ' stored XML and CFOP.
        udt.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
        udt.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx
        udt.UserFields.Fields.Item("U_chave").Value = chave
        udt.UserFields.Fields.Item("U_XML").Value = xml
        udt.UserFields.Fields.Item("U_Cfop").Value = codCfop

        If Not exists Then
            If udt.Add <> 0 Then
                Throw New Exception(SBOCompany.GetLastErrorDescription)
            End If
        Else
            If udt.Update <> 0 Then
                Throw New Exception(SBOCompany.GetLastErrorDescription)
            End If
        End If


    End Sub

    Private Function GetRandomAccessKeyPassword() As String
        Dim result As String
        Dim bytes(3) As Byte

        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(bytes)
        End Using
        ' Four random bytes become a UInt32, reduced modulo 9999999 to at most seven digits, then
        ' right-padded with zeros. For example, 1234567 gives "12345670" and 4321 gives
        ' "43210000", so the result always has 8 characters.
        result = (BitConverter.ToUInt32(bytes, 0) Mod 9999999UI).ToString.PadRight(8, "0")

        Return Mid(result, 1, 8)
    End Function

#Region "Choose From List Municipios"

    ''' <summary>
    ''' The city table is loaded once and cached in _DtMunicipios until DisposeFRM clears it. A new
    ''' zoom is created on each call. The target text boxes are kept in fields so _Zoom_SelectedItem
    ''' knows where to write; optional boxes left as Nothing are skipped there.
    ''' </summary>
    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter,
                                  Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByVal txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)

        Try
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = IBGECountyController.GetCities
            End If

            _ZoomMunicipios = New ZoomHelper
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790
            _ZoomMunicipios.Show(_DtMunicipios, 0)

            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional

        Catch ex As Exception
            SBOApplication.StatusBar. _
                           SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    ''' <summary>
    ''' Selected-row columns map as follows: 2 is the city code (written to both code boxes), 0 the
    ''' state, 1 the name, 3 the country and 4 the country name. The form is then marked as changed
    ''' and the zoom closes.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _ZoomMunicipios.SelectedItem

        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)

        If Not txtCodigoAdicionalZoom Is Nothing Then
            txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        End If

        If Not txtUFZoom Is Nothing Then
            txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        End If

        If Not txtNomeZoom Is Nothing Then
            txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        End If

        If Not txtPaisZoom Is Nothing Then
            txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        End If

        If Not txtNmPaisZoom Is Nothing Then
            txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
        End If

        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomMunicipios.SBOForm.Close()

    End Sub


#End Region

    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As ContextMenuInfo)
        Try
            ' Prefixing the form UID keeps the menu entries of different open instances of this
            ' form from clashing.
            Dim menuUID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            ' The entry is added under menu "1280" only in the before-action phase of a
            ' right-click on the given item. In every other case it is removed. Errors from AddEx
            ' or RemoveEx are swallowed.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim oMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim oCreationParams As SAPbouiCOM.MenuCreationParams
                oCreationParams = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)

                oCreationParams.Type = BoMenuType.mt_STRING
                oCreationParams.UniqueID = menuUID
                oCreationParams.String = Descricao
                oCreationParams.Enabled = True

                oMenus.AddEx(oCreationParams)
            Else
                _Application.Menus.RemoveEx(menuUID)
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
