' Edits one row of the user table "@LORLEZA_CTE_RODO_OS", linked to a document by its DocEntry and
' DocObjectCodeEx. Show or Reload takes the document and reads the config for its branch. It then
' queries the data source with conditions that match those keys, creating a blank keyed row when
' none exists, and binds the form's items to that row. Typing or combo selections change the
' update button to "Atualizar"; a click then checks the last status, saves through CrudRodoOS,
' reloads and shows "OK", and a further click closes the form. A vehicle zoom fills the vehicle
' and owner fields, and closing the form releases the references it holds.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.CRUD
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Forms
Partial Public Class AGLCTeOsFrModal
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Variáveis de uso Geral"
    ''' <summary>
    ''' Config for the document's branch, read again on each Show and Reload; SaveRodoOS uses its
    ''' SemValidar flag to decide whether validation runs.
    ''' </summary>
    Dim _Config As ConfigCTeModel
    Dim _CTeVersion As enCTeVersion

    ''' <summary>
    ''' Document given by the caller; its DocEntry and DocObjectCodeEx are the keys of the record
    ''' edited here and of the status lookup.
    ''' </summary>
    Dim _Doc As SAPbobsCOM.Documents 'Documento
    Dim _DocFormType As Integer
    ''' <summary>
    ''' Schema version set only by Show; Reload keeps the earlier value, which is passed to the
    ''' status lookup on save.
    ''' </summary>
    Dim _VerCte As String

    ''' <summary>
    ''' Query conditions cached by GetConditionsDoc; Reload sets this to Nothing so the conditions
    ''' are rebuilt with the new document's keys.
    ''' </summary>
    Dim _ConditionsDoc As SAPbouiCOM.Conditions
    Dim _DsRodoOS As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Declared WithEvents so _Application_ItemEvent receives application item events; DisposeFRM
    ''' sets it to Nothing, which detaches that handler.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Dim _carregarPn As Boolean = True
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Propriedades"
    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    Public ReadOnly Property DocPublic() As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
#End Region

#Region "Métodos de exposição"
    ''' <summary>
    ''' The form is shown first so SBOForm exists before freezing and binding; Finally unfreezes it
    ''' even when loading fails, and the error goes to the status bar.
    ''' </summary>
    Public Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer, ByVal SchemaVersion As String)
        Try
            Me.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)

            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            _Application = SBOApplication
            _VerCte = SchemaVersion

            LoadDataSources()
            SetDataSources()
            ' False adds the combo values; only the first Show does this, so Reload does not add
            ' the same values a second time.
            AddValidValuesCombos(False)


            ' Clears the "Abrindo formulário" message once loading finishes.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Switches an open form to another document without re-adding combo values; _VerCte and
    ''' _Application keep the values from Show.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            SBOForm.Freeze(True)

            ' Must be cleared before loading, otherwise the query would still use the previous
            ' document's keys.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            LoadDataSources()
            SetDataSources()
            AddValidValuesCombos(True)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#End Region

#Region "Load e Dispose"
    Private Sub LoadDataSources()
        LoadDataSourceRodoOS()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceRodoOS()
    End Sub

    Private Sub AddValidValuesCombos(ByVal Reload As Boolean)
        If Reload = False Then
            AddValidTpFretamento()
            AddValidTpProprietario()
        End If
    End Sub

    ''' <summary>
    ''' Builds U_DocEntry = DocEntry AND U_ObjType = DocObjectCodeEx once and reuses it until Reload
    ''' or DisposeFRM clears the cache.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim aCondition As SAPbouiCOM.Condition

            aCondition = _ConditionsDoc.Add()
            aCondition.[Alias] = "U_DocEntry"
            aCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            aCondition.CondVal = _Doc.DocEntry
            ' Joins this condition to the next one with AND, so both keys must match.
            aCondition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            aCondition = _ConditionsDoc.Add()
            aCondition.[Alias] = "U_ObjType"
            aCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            aCondition.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

#Region "Rodo OS"
    Private Sub LoadDataSourceRodoOS()
        ' The data source is added only the first time; later loads query the same source again.
        If _DsRodoOS Is Nothing Then _DsRodoOS = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_RODO_OS")

        _DsRodoOS.Query(GetConditionsDoc())

        ' When no saved row matches, a row at index 0 is created with the two keys. For example, a
        ' document with no saved data gets a blank row carrying its DocEntry and object code, so
        ' binding and saving still have a record.
        If _DsRodoOS.Size = 0 Then
            _DsRodoOS.InsertRecord(0)
            _DsRodoOS.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsRodoOS.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Binds each item to a column of the data source; Show, Reload and the update button call this
    ''' after every load.
    ''' </summary>
    Private Sub SetDataSourceRodoOS()
        txt400.DataBind.SetBound(True, _DsRodoOS.TableName, "U_TAF")
        txt405.DataBind.SetBound(True, _DsRodoOS.TableName, "U_NroRegEst")

        txt421.DataBind.SetBound(True, _DsRodoOS.TableName, "U_Placa")
        txt422.DataBind.SetBound(True, _DsRodoOS.TableName, "U_RENAVAM")
        txt430.DataBind.SetBound(True, _DsRodoOS.TableName, "U_CPF")
        txt431.DataBind.SetBound(True, _DsRodoOS.TableName, "U_CNPJ")
        txt432.DataBind.SetBound(True, _DsRodoOS.TableName, "U_TAFProprie")
        txt433.DataBind.SetBound(True, _DsRodoOS.TableName, "U_NroRegEstProprie")
        txt434.DataBind.SetBound(True, _DsRodoOS.TableName, "U_NomeProprie")
        txt435.DataBind.SetBound(True, _DsRodoOS.TableName, "U_IEProprie")
        txt436.DataBind.SetBound(True, _DsRodoOS.TableName, "U_UFProprie")
        cmb437.DataBind.SetBound(True, _DsRodoOS.TableName, "U_TpProprie")
        txt423.DataBind.SetBound(True, _DsRodoOS.TableName, "U_UFLicenciado")

        cmb410.DataBind.SetBound(True, _DsRodoOS.TableName, "U_TpFretamento")
        txtd402.DataBind.SetBound(True, _DsRodoOS.TableName, "U_DtViagem")
        txth402.DataBind.SetBound(True, _DsRodoOS.TableName, "U_HrViagem")

    End Sub

    ''' <summary>
    ''' Column map for CrudRodoOS: name, .NET type and a flag that is True only for the key columns
    ''' U_DocEntry and U_ObjType. A new bound field needs an entry both here and in
    ''' SetDataSourceRodoOS.
    ''' </summary>
    Private Function GetFieldsMapRodoOS() As List(Of CrudUserTable.FieldType)
        Dim lTable As New List(Of CrudUserTable.FieldType)

        lTable.Add(New CrudUserTable.FieldType("U_TAF", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_NroRegEst", GetType(String), False))

        lTable.Add(New CrudUserTable.FieldType("U_Placa", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_RENAVAM", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_TAFProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_NroRegEstProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_NomeProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_IEProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_UFProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_TpProprie", GetType(String), False))
        lTable.Add(New CrudUserTable.FieldType("U_UFLicenciado", GetType(String), False))

        lTable.Add(New CrudUserTable.FieldType("U_TpFretamento", GetType(String), False))
        ' Both the travel date and the travel hour are mapped as Date.
        lTable.Add(New CrudUserTable.FieldType("U_DtViagem", GetType(Date), False))
        lTable.Add(New CrudUserTable.FieldType("U_HrViagem", GetType(Date), False))

        'Chaves
        lTable.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        lTable.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return lTable
    End Function
#End Region

#Region "Combos"
    ''' <summary>
    ''' The codes "1" and "2" are stored in U_TpFretamento; the descriptions are only shown.
    ''' </summary>
    Private Sub AddValidTpFretamento()
        cmb410.SBOComboBox.ValidValues.Add("1", "Eventual")
        cmb410.SBOComboBox.ValidValues.Add("2", "Continuo")
    End Sub

    ''' <summary>
    ''' Codes "0" to "2"; _ZoomVeic_SelectedItem selects by the value from column 16, so that value
    ''' must be one of these codes.
    ''' </summary>
    Private Sub AddValidTpProprietario()
        cmb437.SBOComboBox.ValidValues.Add("0", "TAC Agregado")
        cmb437.SBOComboBox.ValidValues.Add("1", "TAC Independente")
        cmb437.SBOComboBox.ValidValues.Add("2", "Outros")
    End Sub
#End Region

    ''' <summary>
    ''' Handles only this form's events, before action. Key presses other than Tab and combo
    ''' selections mark the data as changed by resetting the caption, so the next click saves rather
    ''' than closes.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String,
                                       ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it leaves the caption alone.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the form's references; SubMain.CurrentFrmCTe is cleared only when it points to this
    ''' form, so a reference to another form stays.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _ConditionsDoc = Nothing
        _DsRodoOS = Nothing
        _Application = Nothing
        If SubMain.CurrentFrmCTe IsNot Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

#End Region

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            ' Closes without saving, so pending edits are discarded.
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Two-state button, run after the action: the caption "OK" means nothing is pending and the
    ''' click closes; any other caption saves.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success = False Then Exit Sub

            If (btnUP.SBOButton.Caption = "OK") Then
                btnUP.SBOForm.Close()
            Else
                Dim lastStatus As Integer


                ' Status of the latest record for this document and version; a match with any
                ' listed code throws, and the Catch shows the message in a box and on the status
                ' bar, so nothing is saved.
                lastStatus = Controllers.LastStatusController.GetLastStatusOS(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, _VerCte)
                If lastStatus = 100 Or
                                  lastStatus = 101 Or
                                  lastStatus = 102 Or
                                  lastStatus = 134 Or
                                  lastStatus = 135 Or
                                  lastStatus = 136 Then
                    Throw New Exception("Status não permite atualização do CT-e OS.")
                End If
                ' Saving comes before reloading, so the query returns the stored values and the
                ' items show them.
                SaveRodoOS()
                SBOForm.Freeze(True)

                LoadDataSources()
                SetDataSources()

                SBOForm.Freeze(False)

                ' After a save the next click closes the form, unless a new edit sets the caption
                ' back.
                btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveRodoOS()
        Dim crudRodoOS As New CrudRodoOS(_DsRodoOS, GetFieldsMapRodoOS, SBOCompany)
        ' When SemValidar is True, saving skips validation; if Validate throws, Save is not
        ' reached.
        If _Config.SemValidar = False Then crudRodoOS.Validate()
        crudRodoOS.Save()
    End Sub

    ''' <summary>
    ''' Kept in a WithEvents field so its SelectedItem event reaches _ZoomVeic_SelectedItem; each
    ''' click replaces it.
    ''' </summary>
    Private WithEvents _ZoomVeic As ZoomHelper
    Private Sub btnZVeic_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZVeic.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' Vehicle list shown in the zoom; a fresh ZoomHelper is built for each click.
                Dim dt As DataTable = Controllers.DocumentController.GetVehicles

                _ZoomVeic = New ZoomHelper
                _ZoomVeic.Title = "Veículos"
                _ZoomVeic.Width = 790
                _ZoomVeic.Show(dt, 0)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message,
                                                 SAPbouiCOM.BoMessageTime.bmt_Medium,
                                                 SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies values by column index from the chosen row, so the column order returned by
    ''' GetVehicles must match these indexes.
    ''' </summary>
    Private Sub _ZoomVeic_SelectedItem(SelectedItem As String) Handles _ZoomVeic.SelectedItem
        txt421.Value = _ZoomVeic.GetSelectedItem(0) 'Placa
        txt422.Value = _ZoomVeic.GetSelectedItem(1) 'Renavam
        txt423.Value = _ZoomVeic.GetSelectedItem(9) 'UF Licenciamento

        ' When column 5 is "P", the vehicle is the issuer's own, so the owner fields are cleared.
        If _ZoomVeic.GetSelectedItem(5) <> "P" Then 'Proprietários
            txt430.Value = _ZoomVeic.GetSelectedItem(10) 'CPF
            txt431.Value = _ZoomVeic.GetSelectedItem(11) 'CNPJ
            txt432.Value = _ZoomVeic.GetSelectedItem(12) 'RNTRC, as the TAF
            txt433.Value = "" 'The register holds no state registration number
            txt434.Value = _ZoomVeic.GetSelectedItem(13) 'Nome
            txt435.Value = _ZoomVeic.GetSelectedItem(14) 'IE
            txt436.Value = _ZoomVeic.GetSelectedItem(15) 'UF

            ' Column 16 must hold a code from AddValidTpProprietario for the Select call to find
            ' it.
            Dim TpProprieario = _ZoomVeic.GetSelectedItem(16) 'Tipo de proprietário
            cmb437.SBOComboBox.[Select](TpProprieario)

        Else
            ' Clears all seven owner items, including the combo-less text fields only; cmb437
            ' keeps its current value.
            For Each txt In {txt430, txt431, txt432, txt433, txt434, txt435, txt436}
                txt.Value = ""
            Next
        End If
        ' Values set in code raise no key events, so the caption is reset here to make the next
        ' click save.
        btnUP.SBOButton.Caption = "Atualizar"
        ' The zoom closes once its values are copied.
        _ZoomVeic.SBOForm.Close()

    End Sub

    ''' <summary>
    ''' Before a right-click on item UIDItemRef, adds a string entry with ID "formUID_UniqueID"
    ''' under menu "1280"; for any other item or phase it removes that entry, and errors from either
    ''' step are ignored.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String,
                              Descricao As String,
                              UIDItemRef As String,
                              ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)

        Try
            Dim IDMnuConsultar As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim oMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim MenuCreateConsultar As SAPbouiCOM.MenuCreationParams = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                MenuCreateConsultar.Type = SAPbouiCOM.BoMenuType.mt_STRING
                MenuCreateConsultar.UniqueID = IDMnuConsultar
                MenuCreateConsultar.[String] = Descricao
                MenuCreateConsultar.Enabled = True
                oMenus.AddEx(MenuCreateConsultar)
            Else
                _Application.Menus.RemoveEx(IDMnuConsultar)
            End If
        Catch
        End Try
    End Sub

End Class
End Namespace
