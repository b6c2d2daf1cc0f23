' Shows a small SAP Business One form for one row of the user table @LORLEZA_CTE_VALEPED, tied to
' a calling document by its DocEntry and ObjType. Show loads the row whose Code matches the given
' code, or starts a blank row when none matches, then binds four edit texts to its fields.
' Business-partner pickers on txt1 and txt3 fill the bound field with the partner's cleaned tax
' ID. The btnUP caption works as a state flag: edits set it to "Atualizar", a click then saves
' through CrudValePed and resets it to "OK", and a click on "OK" closes the form. btnDel removes
' the row through the same CRUD class.
Imports System.Collections.Generic
Imports B1.Forms
Imports SAPbouiCOM
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeVPed
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As LORLEZAFrmCTe
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsValePed As DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Code defaults to "-1" and is used as the lookup key, so the form opens on a blank new row
    ''' whenever no row has that code.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Integer, ObjType As Integer, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while it is loaded and bound; the Finally block unfreezes it
            ' even if loading throws.
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' The Integer parameter is converted to a string here, so ObjType 13 is stored as
            ' "13".
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what starts routing application item events into
            ' _Application_ItemEvent.
            _Application = SBOApplication
            LoadDataSourceValePed()
            SetDataSourceValePed()
            AddChooseFromListsPN("CflFor", CType(txt1.SBOEditText, EditText))
            AddChooseFromListsPN("CflResp", CType(txt3.SBOEditText, EditText))
            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Private Function GetConditionsValePed() As SAPbouiCOM.Conditions
        Dim oConditions As New SAPbouiCOM.Conditions
        Dim oCondition As SAPbouiCOM.Condition
        oCondition = oConditions.Add()
        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code
        Return oConditions
    End Function

    Private Sub LoadDataSourceValePed()
        ' The data source is created only on the first load, so the reload after saving reuses it
        ' rather than adding a second source for the same table.
        If (_DsValePed Is Nothing) Then
            _DsValePed = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_VALEPED")
        End If
        _DsValePed.Query(GetConditionsValePed)
        ' When no row matches, a new row gets the caller's DocEntry and ObjType, and txt1 and txt2
        ' stay editable. An existing row locks those two fields and shows the delete button.
        If (_DsValePed.Size = 0) Then
            _DsValePed.InsertRecord(0)
            _DsValePed.SetValue("U_DocEntry", 0, _DocEntry)
            _DsValePed.SetValue("U_ObjType", 0, _ObjType)
            txt1.String = txt1.String
            txt1.Enabled = True
            txt2.Enabled = True
            btnDel.Visible = False
        Else
            txt3.String = txt3.String
            txt1.Enabled = False
            txt2.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSourceValePed()
        txt1.DataBind.SetBound(True, _DsValePed.TableName, "U_CNPJForn")
        txt2.DataBind.SetBound(True, _DsValePed.TableName, "U_nCompra")
        txt3.DataBind.SetBound(True, _DsValePed.TableName, "U_CNPJPg")
        txt4.DataBind.SetBound(True, _DsValePed.TableName, "U_vValePed")
    End Sub

    ''' <summary>
    ''' Each entry gives a column name, the type CrudValePed should use for it and a flag. The flag
    ''' is True for U_CNPJForn, U_nCompra, U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapValePed() As List(Of CrudUserTable.FieldType)
        Dim _FieldMap As New List(Of CrudUserTable.FieldType)
        _FieldMap.Add(New CrudUserTable.FieldType("U_CNPJForn", GetType(String), True))
        _FieldMap.Add(New CrudUserTable.FieldType("U_nCompra", GetType(String), True))
        _FieldMap.Add(New CrudUserTable.FieldType("U_CNPJPg", GetType(String), False))
        _FieldMap.Add(New CrudUserTable.FieldType("U_vValePed", GetType(Double), False))
        _FieldMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        _FieldMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return _FieldMap
    End Function

#Region "Application Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' The application raises events for all forms, so the UniqueID check keeps this handler to
    ''' this form only.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If (FormUID = Me.SBOForm.UniqueID) Then
            If (pVal.BeforeAction) Then
                If (pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT) Then
                    ' A Tab only moves focus, so it returns early and leaves the button caption as
                    ' it is. Any other key or combo change marks the row as changed.
                    If (pVal.CharPressed = vbKeyTab) Then
                        Return
                    End If
                    btnUP.SBOButton.Caption = "Atualizar"
                ElseIf (pVal.EventType = BoEventTypes.et_FORM_UNLOAD) Then
                    ' Unloading drops the data source and detaches the event hook before the form
                    ' goes away.
                    DisposeFRM()
                End If
            Else
                If (pVal.EventType = BoEventTypes.et_CHOOSE_FROM_LIST) Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If

            End If
        End If
    End Sub

    Private Sub AddChooseFromListsPN(UniqueID As String, ByRef txt As EditText)
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams

        oCFLCreationParams = SBOApplication.CreateObject(BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        ' Object type "2" makes the picker list business partners, and each picker allows a single
        ' selection.
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID

        oCFLs = SBOForm.ChooseFromLists
        oCFLs.Add(oCFLCreationParams)
        txt.ChooseFromListUID = UniqueID
    End Sub

    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim cflEvento As SAPbouiCOM.ChooseFromListEvent
            cflEvento = pVal
            Dim cfl As SAPbouiCOM.ChooseFromList = SBOForm.ChooseFromLists.Item(cflEvento.ChooseFromListUID)
            Dim oDataTable As SAPbouiCOM.DataTable

            If (Not cflEvento.SelectedObjects Is Nothing) Then
                oDataTable = cflEvento.SelectedObjects

                ' The first cell of the first selected row is used as the partner's card code for
                ' the lookup in LoadBP.
                Dim valor As String = oDataTable.GetValue(0, 0)
                If cflEvento.ItemUID = "txt1" Or cflEvento.ItemUID = "txt3" Then
                    LoadBP(valor, cflEvento.ItemUID)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the partner by card code. It writes the partner's TaxId0, with special characters
    ''' removed, into whichever field the picking edit text is bound to: U_CNPJForn for txt1 and
    ''' U_CNPJPg for txt3.
    ''' </summary>
    Private Sub LoadBP(CardCode As String, UID As String)
        Try
            If (Not String.IsNullOrEmpty(CardCode)) Then
                Dim oBP As BusinessPartners
                oBP = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)
                If (oBP.GetByKey(CardCode)) Then
                    Dim oCombo As EditText = SBOForm.Items.Item(UID).Specific
                    _DsValePed.SetValue(oCombo.DataBind.Alias, 0, StringHelper.RemoveSpecialChars(oBP.FiscalTaxID.TaxId0))
                    ' Writing through the data source raises no key event, so the caption is set
                    ' to "Atualizar" here to mark the change.
                    btnUP.SBOButton.Caption = "Atualizar"
                End If
            End If
        Catch e As Exception
            SBOApplication.SetStatusBarMessage(e.Message, , True)
        End Try
    End Sub

#End Region

    'Libera objetos da memória.
    Private Sub DisposeFRM()
        _DsValePed = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' Button handlers act only on the after-action event. The caption decides whether a
            ' click closes the form or saves.
            If (pVal.ActionSuccess) Then
                If (btnUP.SBOButton.Caption = "OK") Then
                    btnUP.SBOForm.Close()
                Else

                    SaveValePed()
                    ' After a save, the code is read back from the data source, and the reload
                    ' queries by it. When a row matches, the form switches to its existing-record
                    ' state, with txt1 and txt2 locked and delete shown.
                    _Code = _DsValePed.GetValue("Code", 0).Trim()
                    LoadDataSourceValePed()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch e As Exception
            SBOApplication.SetStatusBarMessage(e.Message, , True)
        End Try
    End Sub

    Private Sub SaveValePed()
        Dim oCRUD As CrudValePed
        oCRUD = New CrudValePed(_DsValePed, GetFieldsMapValePed, SBOCompany)
        ' Validate runs before Save, so an exception from either one goes to the caller's
        ' status-bar handler and the caption stays "Atualizar".
        oCRUD.Validate()
        oCRUD.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If (pVal.ActionSuccess) Then
                ' MessageBox returns 1 for the first button, "Sim", so removal runs only on
                ' explicit confirmation.
                If (SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1) Then
                    Dim oCRUD As New CrudValePed(_DsValePed, GetFieldsMapValePed, SBOCompany)
                    oCRUD.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    SBOForm.Close()
                End If
            End If
        Catch e As Exception
            SBOApplication.SetStatusBarMessage(e.Message, , True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If (pVal.ActionSuccess) Then
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
