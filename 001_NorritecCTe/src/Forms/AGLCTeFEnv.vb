' Runs a Business One dialog that creates, updates or deletes one user-table row, chosen by its
' Code and tied to a parent document by DocEntry and ObjType. Show stores the caller's parent form
' and keys, queries the row into a DB data source, binds twelve edit texts to its columns and
' attaches a business-partner choose-from-list. The order matters because the bindings read the
' data source's table name. Edits set the update button's caption to Atualizar, and a successful
' save sets it to OK so the next click closes the form. After a successful save or delete the
' parent form's grid is reloaded, and a municipality zoom fills the city code, name and state
' fields.
Imports Norritec.CTe.Helpers

Namespace Forms
Public Class AGLCTeFEnv
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Parent form that opened this dialog; its Config feeds the partner lookup, and its
    ''' LoadGridFerroEnv is called after saving or deleting so its grid shows the change.
    ''' </summary>
    Dim _FrmCte As AGLCTeFrMFer
    Dim _DocEntry As Integer
    Dim _ObjType As String
    ''' <summary>
    ''' Code of the row being edited. The query filters on it, and after a save it is replaced with
    ''' the Code read back from the data source so the reload finds the saved row.
    ''' </summary>
    Dim _Code As String
    Dim _DsFerroEnv As SAPbouiCOM.DBDataSource

    Public Sub New()
        ' Esta chamada é requerida pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().

    End Sub
    ''' <summary>
    ''' Fields are set first because the query and the new-row defaults read them. The form stays
    ''' frozen until Finally so partial loading is not redrawn, and any exception is shown in the
    ''' status bar instead of propagating.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrMFer, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Info)
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field connects _Application_ItemEvent; until this runs, the
            ' form gets no key, unload or choose-from-list handling.
            _Application = SBOApplication

            ' Must run before the binding step, which reads _DsFerroEnv.TableName and would fail
            ' while the data source is still Nothing.
            LoadDataSourceFerroEnv()
            SetDataSourceFerroEnv()

            AddChooseFromListsBP()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Registers a single-selection list of business partners (object type 2) and attaches it to
    ''' txt2 by UniqueID, returning CardCode. The list must be added to the form before txt2 can
    ''' refer to its UID.
    ''' </summary>
    Private Sub AddChooseFromListsBP()
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)

        'BP
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = "CflPN"

        SBOForm.ChooseFromLists.Add(oCFLCreationParams)
        txt2.SBOEditText.ChooseFromListUID = oCFLCreationParams.UniqueID
        txt2.SBOEditText.ChooseFromListAlias = "CardCode"
    End Sub
    ''' <summary>
    ''' Handles the after-action choose-from-list event. It takes the first column of the first
    ''' selected row, lets LoadBP fill the data source from that partner when the source is txt2,
    ''' and then writes the value into the triggering edit text. If SelectedObjects is Nothing,
    ''' nothing changes.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oEvent As SAPbouiCOM.ChooseFromListEvent
            oEvent = pVal

            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oEvent.ChooseFromListUID)

            If Not oEvent.SelectedObjects Is Nothing Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oEvent.SelectedObjects
                Dim val As String
                val = oDataTable.GetValue(0, 0)

                Dim oEdit As SAPbouiCOM.EditText

                Select Case oEvent.ItemUID
                    Case "txt2"
                        LORLEZAFrmCTe.LoadBP(val, _DsFerroEnv, _DsFerroEnv, SBOApplication, SBOCompany, btnUP, _FrmCte.Config)
                End Select

                oEdit = SBOForm.Items.Item(oEvent.ItemUID).Specific
                oEdit.Value = val

            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a single Code = _Code filter. With the default Code of -1, the new-row branch of
    ''' LoadDataSourceFerroEnv runs whenever no row has that Code.
    ''' </summary>
    Private Function GetConditionsFerroEnv() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCons = New SAPbouiCOM.Conditions
        oCon = oCons.Add
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons
    End Function
    ''' <summary>
    ''' Creates the data source only once per form but requeries it on every call, including the
    ''' call made after a save.
    ''' </summary>
    Private Sub LoadDataSourceFerroEnv()
        If _DsFerroEnv Is Nothing Then
            _DsFerroEnv = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_FERROENV")
        End If

        _DsFerroEnv.Query(GetConditionsFerroEnv)

        ' When no row matches, a blank record is inserted at index 0 and stamped with the parent's
        ' DocEntry and ObjType; txt1 and txt2 stay editable and delete is hidden. When a row is
        ' found, txt1 and txt2 are locked and delete is offered.
        If _DsFerroEnv.Size = 0 Then
            _DsFerroEnv.InsertRecord(0)
            _DsFerroEnv.SetValue("U_DocEntry", 0, _DocEntry)
            _DsFerroEnv.SetValue("U_ObjType", 0, _ObjType)

            txt2.String = txt2.String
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
    ''' Binds txt1 through txt12 to the data-source columns in order; each of these columns also
    ''' appears in GetFieldsMapFerroEnv.
    ''' </summary>
    Private Sub SetDataSourceFerroEnv()
        txt1.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_CNPJ")
        txt2.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_cInt")
        txt3.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_IE")
        txt4.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_xNome")
        txt5.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_xLgr")
        txt6.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_nro")
        txt7.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_xCpl")
        txt8.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_xBairro")
        txt9.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_cMun")
        txt10.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_xMun")
        txt11.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_CEP")
        txt12.DataBind.SetBound(True, _DsFerroEnv.TableName, "U_UF")
    End Sub
    ''' <summary>
    ''' Column list handed to the CRUD object for save and delete. It holds every bound column as
    ''' String plus the U_DocEntry (Int32) and U_ObjType link columns. The third argument is True
    ''' only for U_CNPJ, U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapFerroEnv() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim _FieldsMap As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        With _FieldsMap
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), True))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cInt", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_IE", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xNome", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xLgr", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nro", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCpl", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xBairro", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMun", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMun", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CEP", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UF", GetType(String), False))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
            .Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        End With

        Return _FieldsMap
    End Function
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Filters application-wide item events down to this form. Before-action key presses other than
    ''' Tab, and combo selections, switch the update button back to Atualizar so the next click
    ''' saves. Unload clears references. Choose-from-list is handled after action, when the
    ''' selection is available.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            Else
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Releasing _Application detaches the WithEvents handler, so the closed form stops receiving
    ''' application events; the cached city table is released as well.
    ''' </summary>
    Private Sub DisposeFRM()

        _DtMunicipios = Nothing
        _DsFerroEnv = Nothing
        _Application = Nothing
    End Sub
    ''' <summary>
    ''' With caption OK the click only closes the form. Otherwise it validates and saves, rereads
    ''' the Code and requeries, which puts the form into existing-row mode, then refreshes the
    ''' parent grid and sets the caption to OK. An exception from Validate or Save stops before the
    ''' caption change, so the user can correct the data and click again.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveFerroEnv()
                    _Code = _DsFerroEnv.GetValue("Code", 0).Trim
                    LoadDataSourceFerroEnv()

                    _FrmCte.LoadGridFerroEnv()

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
        End Try
    End Sub
    Private Sub SaveFerroEnv()
        Dim _CrudFerroEnv As Norritec.CTe.Entities.Crud.CrudFerroEnv = New Norritec.CTe.Entities.Crud.CrudFerroEnv(_DsFerroEnv,
                                                                                        GetFieldsMapFerroEnv,
                                                                                        SBOCompany)
        _CrudFerroEnv.Validate()
        _CrudFerroEnv.Save()
    End Sub
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' Button 1 is Sim; any other answer leaves the record and the form untouched.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim _CrudFerroEnv As Norritec.CTe.Entities.Crud.CrudFerroEnv = New Norritec.CTe.Entities.Crud.CrudFerroEnv(_DsFerroEnv,
                                                                                        GetFieldsMapFerroEnv,
                                                                                        SBOCompany)
                    _CrudFerroEnv.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    _FrmCte.LoadGridFerroEnv()

                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
        End Try
    End Sub
    Private Sub btnMPN_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMPN.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmMunicipios(txt9, txt10, txt12)
        End If
    End Sub
    ''' <summary>
    ''' A new helper is created each time the zoom opens; its SelectedItem event fills the edit
    ''' texts remembered in the fields declared below.
    ''' </summary>
    WithEvents _ZoomMunicipios As ZoomHelper

    ''' <summary>
    ''' Caches the city table on first use, shows it in the zoom and stores the target edit texts,
    ''' because the selection arrives later through _Zoom_SelectedItem. Targets left as Nothing are
    ''' skipped when filling; the btnMPN call passes only the code, name and state fields.
    ''' </summary>
    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter,
                              Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing,
                              Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing,
                              Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                              Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                              Optional txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = Norritec.CTe.Controllers.IBGECountyController.GetCities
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
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    Private _DtMunicipios As DataTable
    Private txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtUFZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter

    ''' <summary>
    ''' Maps zoom columns to fields: column 2 goes to the code and the additional code, 0 to the
    ''' state, 1 to the name, and 3 and 4 to the two country fields. The code target is written
    ''' without a null check, so it is the one required argument. The caption reset makes the next
    ''' update click save.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)

        If txtCodigoAdicionalZoom IsNot Nothing Then txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If txtUFZoom IsNot Nothing Then txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        If txtNomeZoom IsNot Nothing Then txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        If txtPaisZoom IsNot Nothing Then txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        If txtNmPaisZoom IsNot Nothing Then txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)

        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomMunicipios.SBOForm.Close()
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
