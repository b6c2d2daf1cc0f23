' Edits one record of the "@LORLEZA_CTE_OCC" user table that belongs to a document of the parent
' form, identified by DocEntry and ObjType. Show stores the parent and the keys, queries the row
' by Code, seeds a new row when none matches, and binds the edit fields to it. A business-partner
' choose-from-list and a state picker fill fields. The update button works in two states: it saves
' through CrudOcc, reloads and refreshes the parent grid, or it closes once nothing is pending.
' Item events are caught application-wide and filtered by this form's UID.
Imports Norritec.CTe.Entities.Crud

Namespace Forms
Public Class AGLCTeOcc : Inherits B1.Forms.Adapters.FormAdapter

#Region "Atributos"

    ''' <summary>
    ''' Parent form: its Config is passed to LoadBP, and its LoadGridOcc is called after every save
    ''' or delete so its grid reflects this table.
    ''' </summary>
    Private _FrmCte As AGLCTeFrMRod
    Private _DocEntry As Integer

    ''' <summary>
    ''' Kept as a string because it is written into U_ObjType, which the field map types as String.
    ''' </summary>
    Private _ObjType As String
    ''' <summary>
    ''' Key the data source is queried by. When no row matches, LoadDataSourceOcc seeds a new one;
    ''' after a save it holds the Code read back from the data source.
    ''' </summary>
    Private _Code As String
    Private _DsOcc As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Held WithEvents so ItemEvent fires here for every form; the handler ignores other form UIDs,
    ''' and DisposeFRM clears it on unload.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private WithEvents _ZoomEstados As Helpers.ZoomHelper
    ''' <summary>
    ''' State table fetched on the first click of btnUF and reused for later clicks on this form
    ''' instance.
    ''' </summary>
    Private _DtUFs As DataTable

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Sbo Events"

    ''' <summary>
    ''' Order matters: the base Show must run before SBOForm is used, and the row must be loaded
    ''' before SetDataSourceOcc binds controls to it. Freeze is released in Finally even when
    ''' loading throws, and the status bar is cleared only on success.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrMRod, DocEntry As Integer, ObjType As Integer, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            MyBase.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' From this assignment on, _Application_ItemEvent receives events.
            _Application = MyBase.SBOApplication

            LoadDataSourceOcc()
            SetDataSourceOcc()
            AddChooseFromListsPN("CfPN", txt5.SBOEditText)

            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Registers a single-selection choose-from-list on object type "2" and attaches it to the
    ''' given edit, returning CardCode into it.
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByVal UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim jCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        jCFLCreationParams = MyBase.SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        jCFLCreationParams.MultiSelection = False
        jCFLCreationParams.ObjectType = "2"
        jCFLCreationParams.UniqueID = UniqueID
        MyBase.SBOForm.ChooseFromLists.Add(jCFLCreationParams)

        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Builds the single filter Code = _Code for the data source query.
    ''' </summary>
    Private Function GetConditionsOcc() As SAPbouiCOM.Conditions
        Dim Conditions As SAPbouiCOM.Conditions
        Dim Condition As SAPbouiCOM.Condition

        Conditions = New SAPbouiCOM.ConditionsClass

        Condition = Conditions.Add()
        Condition.Alias = "Code"
        Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Condition.CondVal = _Code

        Return Conditions
    End Function

    ''' <summary>
    ''' The data source is added only once, so the reload after a save re-queries the same source
    ''' instead of adding a second one.
    ''' </summary>
    Private Sub LoadDataSourceOcc()
        If _DsOcc Is Nothing Then _DsOcc = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_OCC")

        _DsOcc.Query(GetConditionsOcc)
        ' A new row is stamped with the document keys so that saving links it to the parent
        ' document. Serie and number are editable only while the record is new, and delete is
        ' hidden until the row exists.
        If _DsOcc.Size = 0 Then
            _DsOcc.InsertRecord(0)
            _DsOcc.SetValue("U_DocEntry", 0, _DocEntry)
            _DsOcc.SetValue("U_ObjType", 0, _ObjType)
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

    ''' <summary>
    ''' Binding after the load makes each control show row 0 of the queried or seeded record.
    ''' </summary>
    Private Sub SetDataSourceOcc()
        txt1.DataBind.SetBound(True, _DsOcc.TableName, "U_serie")
        txt2.DataBind.SetBound(True, _DsOcc.TableName, "U_nOcc")
        txt3.DataBind.SetBound(True, _DsOcc.TableName, "U_dEmi")
        txt4.DataBind.SetBound(True, _DsOcc.TableName, "U_CNPJ")
        txt5.DataBind.SetBound(True, _DsOcc.TableName, "U_cInt")
        txt6.DataBind.SetBound(True, _DsOcc.TableName, "U_IE")
        txt7.DataBind.SetBound(True, _DsOcc.TableName, "U_UF")
        txt8.DataBind.SetBound(True, _DsOcc.TableName, "U_fone")
    End Sub

    ''' <summary>
    ''' Column list handed to CrudOcc for validation, saving and removal. The third argument is True
    ''' only for U_serie, U_nOcc, U_DocEntry and U_ObjType, and U_dEmi is the only DateTime field.
    ''' </summary>
    Private Function GetFieldsMapOcc() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nOcc", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cInt", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_IE", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UF", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_fone", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap
    End Function

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            ' Before the action, a key press other than Tab or a combo selection marks the form
            ' dirty by setting the caption to "Atualizar", so the next button click saves instead
            ' of closing.
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then btnUP.SBOButton.Caption = "Atualizar"
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If

            Else
                ' After the action, choose-from-list results are applied.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then ChooseFromList(FormUID, pVal, BubbleEvent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes column 0 of the first selected row. When the user cancels, SelectedObjects is Nothing
    ''' and nothing changes.
    ''' </summary>
    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            Dim oCFL As SAPbouiCOM.ChooseFromList
            Dim oDataTable As SAPbouiCOM.DataTable
            Dim oValue As String
            Dim oEdit As SAPbouiCOM.EditText

            oCFLEvento = pVal
            oCFL = MyBase.SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)

            If Not oCFLEvento.SelectedObjects Is Nothing Then
                oDataTable = oCFLEvento.SelectedObjects
                oValue = oDataTable.GetValue(0, 0)

                Select Case oCFLEvento.ItemUID
                    Case "txt5"
                        LORLEZAFrmCTe.LoadBP(oValue, _DsOcc, _DsOcc, MyBase.SBOApplication, MyBase.SBOCompany, btnUP, _FrmCte.Config)
                End Select

                ' Writing the value into the edit also updates its bound column U_cInt.
                oEdit = MyBase.SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                oEdit.Value = oValue
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the WithEvents handler, so the closed form stops receiving
    ''' application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsOcc = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' If the caption is "OK", the click only closes the form. Otherwise it saves, re-reads the
    ''' key, reloads and sets the caption to "OK". Any exception, including one from validation,
    ''' leaves the caption unchanged and is shown on the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Exit Sub
                End If

                SaveOcc()
                ' Example: a new record is opened with _Code "-1"; if the save stores Code "15",
                ' the reload queries Code = "15", finds the row, and takes the branch that locks
                ' serie and number and shows delete.
                _Code = _DsOcc.GetValue("Code", 0).Trim
                LoadDataSourceOcc()
                _FrmCte.LoadGridOcc()
                btnUP.SBOButton.Caption = "OK"
                MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            End If

        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs first, so an exception there prevents Save from running.
    ''' </summary>
    Private Sub SaveOcc()
        Dim Crud As New CrudOcc(_DsOcc, GetFieldsMapOcc, MyBase.SBOCompany)
        Crud.Validate()
        Crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". The parent grid is refreshed
                ' before this form closes.
                If MyBase.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim Crud As New CrudOcc(_DsOcc, GetFieldsMapOcc, MyBase.SBOCompany)
                    Crud.Remove()
                    MyBase.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridOcc()
                    MyBase.SBOForm.Close()
                End If
            End If

        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then MyBase.SBOForm.Close()
    End Sub

    Private Sub btnUF_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUF.et_CLICK
        If pVal.ActionSuccess Then OpenFRMUFs()
    End Sub

    ''' <summary>
    ''' A new ZoomHelper is created on each click; its SelectedItem event is handled below.
    ''' </summary>
    Private Sub OpenFRMUFs()
        Try
            If _DtUFs Is Nothing Then _DtUFs = Controllers.IBGECountyController.GetStates()
            _ZoomEstados = New Helpers.ZoomHelper

            With _ZoomEstados
                .Title = "Estados"
                .Width = 450
                .Show(_DtUFs, 0)
            End With

        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub


    ''' <summary>
    ''' Setting Value in code raises no key-down event, so the caption is set to "Atualizar" here
    ''' explicitly to keep the save pending.
    ''' </summary>
    Private Sub _ZoomEstados_SelectedItem(ByVal SelectedItem As String) Handles _ZoomEstados.SelectedItem
        txt7.Value = SelectedItem
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomEstados.SBOForm.Close()
    End Sub



#End Region
End Class
End Namespace
