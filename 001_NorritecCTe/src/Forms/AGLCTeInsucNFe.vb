' Edits one row of the user table @LORLEZA_CTE_INSUCNFE, chosen by its Code and tied to a document
' entry and object type. Show stores the caller form and keys, loads the row by Code into a DB
' data source (creating a pre-filled blank row when none matches) and binds txt1 to U_chNFe. The
' update button's caption tracks state: edits set it to "Atualizar", a click saves through
' CrudInsucNFe and sets it to "OK", and a click on "OK" closes. Delete removes the row after
' confirmation and reloads the caller's grid.
Imports B1.Forms.Adapters
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface.CrudUserTable

Namespace Forms
Partial Public Class AGLCTeInsucNFe
    Inherits FormAdapter

    Public Sub New()
        MyBase.New()

        'Chamada necessária pelo Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Caller form, whose key grid is reloaded after a delete.
    ''' </summary>
    Dim _FrmCte As AGLCTeInsuc
    Dim _DocEntry As Integer
    ''' <summary>
    ''' Holds the integer ObjType from Show, converted to text for the U_ObjType field.
    ''' </summary>
    Dim _ObjType As String
    Dim _Code As String
    Dim _DsInsucNfe As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' The default Code "-1" is queried like any other value, so when no row has that Code the load
    ''' starts a new record.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeInsuc, ByVal DocEntry As Integer, ObjType As Integer, Optional ByVal Code As String = "-1")

        Try

            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field hooks _Application_ItemEvent, so item events are
            ' handled from here on.
            _Application = SBOApplication

            LoadDataSourceInsucNfe()
            SetDataSourceInsucNfe()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            ' Unfreezes even when loading throws, so the form is not left frozen.
            SBOForm.Freeze(False)
        End Try
    End Sub


    ''' <summary>
    ''' A single exact-match condition on Code, so at most the rows with that Code are loaded.
    ''' </summary>
    Private Function GetConditionsInsucNfe() As Conditions
        Dim oConditions As Conditions
        Dim oCondition As Condition

        oConditions = New Conditions
        oCondition = oConditions.Add()
        oCondition.Alias = "Code"
        oCondition.Operation = BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function


    Private Sub LoadDataSourceInsucNfe()

        ' The data source is added only once and reused, because the load runs again after each
        ' save.
        If _DsInsucNfe Is Nothing Then _DsInsucNfe = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INSUCNFE")
        _DsInsucNfe.Query(GetConditionsInsucNfe())
        txt1.String = txt1.String

        ' No match means a new record. For example, Show(frm, 15, 13) with the default Code
        ' inserts row 0 with U_DocEntry 15 and U_ObjType "13", and hides delete because nothing is
        ' stored yet.
        If _DsInsucNfe.Size = 0 Then
            _DsInsucNfe.InsertRecord(0)
            _DsInsucNfe.SetValue("U_DocEntry", 0, _DocEntry)
            _DsInsucNfe.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceInsucNfe()
        txt1.DataBind.SetBound(True, _DsInsucNfe.TableName, "U_chNFe")
    End Sub

    ''' <summary>
    ''' The same field map is passed to CrudInsucNFe for both save and remove.
    ''' </summary>
    Public Shared Function GetFieldsMapInsucNfe() As List(Of FieldType)
        Dim List As New List(Of FieldType)

        List.Add(New FieldType("U_chNFe", GetType(String), True))
        List.Add(New FieldType("U_nSeqEvento", GetType(String), True))
        List.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        List.Add(New FieldType("U_ObjType", GetType(String), True))

        Return List
    End Function

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' Application events arrive for every open form, so only this form's UID is handled.
        If FormUID = SBOForm.UniqueID Then

            If (pVal.BeforeAction) Then

                Select Case pVal.EventType

                    Case BoEventTypes.et_KEY_DOWN, BoEventTypes.et_COMBO_SELECT

                        ' Tab only moves focus, so it leaves the caption unchanged.
                        If pVal.CharPressed = vbKeyTab Then Exit Sub ' Tab Pressed
                        btnUP.SBOButton.Caption = "Atualizar"

                    Case BoEventTypes.et_FORM_UNLOAD
                        ' Clearing _Application unhooks this handler when the form unloads.
                        DisposeFRM()

                End Select

            End If
        End If

    End Sub

    Private Sub DisposeFRM()

        _DsInsucNfe = Nothing
        _Application = Nothing

    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                ' "OK" means nothing is pending, so the click closes instead of saving.
                If btnUP.SBOButton.Caption = "OK" Then

                    btnUP.SBOForm.Close()

                Else

                    SaveInsucNfe()
                    ' Code is read back after Save and the row is reloaded by it, so later saves
                    ' and deletes act on the stored row and delete becomes visible.
                    _Code = _DsInsucNfe.GetValue("Code", 0).Trim
                    LoadDataSourceInsucNfe()

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveInsucNfe()

        Dim crud = New Norritec.CTe.Entities.CRUD.CrudInsucNFe(_DsInsucNfe, GetFieldsMapInsucNfe(), SBOCompany)
        crud.Validate()
        crud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try
            If pVal.ActionSuccess Then

                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then

                    Dim crud = New Norritec.CTe.Entities.CRUD.CrudInsucNFe(_DsInsucNfe, GetFieldsMapInsucNfe(), SBOCompany)
                    crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                    _FrmCte.LoadGridChaveNFe()

                    SBOForm.Close()
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

End Class
End Namespace
