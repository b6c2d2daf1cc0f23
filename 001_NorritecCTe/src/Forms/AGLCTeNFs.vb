' Edits one row of the user table @LORLEZA_CTE_AQ_INFNF in a form opened from an AGLCTeDetCont
' form. Show stores the caller's keys, queries the row by Code and binds three text fields to it.
' When no row matches, it seeds a blank record with the parent keys. The update button saves
' through CrudNFs and closes the form on a second click, and delete removes the row after
' confirmation. Both actions refresh the parent's grid through LoadGridNFs.
Namespace Forms
Partial Public Class AGLCTeNFs
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim WithEvents _Application As SAPbouiCOM.Application

    Private _FrmDetCont As AGLCTeDetCont
    Private _DocEntry As Integer
    Private _ObjType As String

    Private _CodeDetCont As String
    Private _Code As String

    ''' <summary>
    ''' Code is compared for equality with the table's Code column, and whether that query returns a
    ''' row decides between insert and edit mode.
    ''' </summary>
    Public Sub Show(ByRef FrmDetCont As AGLCTeDetCont,
                    DocEntry As Integer,
                    ObjType As Integer,
                    CodeDetCont As String,
                    Optional Code As String = "-1")
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops redraw while loading, and the Finally block unfreezes the form even
            ' when loading throws.
            MyBase.SBOForm.Freeze(True)
            '---------------------------------------------------------------------------------------------------
            _FrmDetCont = FrmDetCont
            _DocEntry = DocEntry
            ' The Integer ObjType is stored in a String field by implicit conversion, so 13
            ' becomes "13".
            _ObjType = ObjType
            _CodeDetCont = CodeDetCont
            _Code = Code
            ' Assigning the WithEvents field is what starts ItemEvent handling for this instance.
            _Application = MyBase.SBOApplication
            '---------------------------------------------------------------------------------------------------
            LoadDataSource()
            SetDataSource()
            '---------------------------------------------------------------------------------------------------
            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    Private Function GetConditions() As SAPbouiCOM.Conditions

        Dim oConditions As SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oConditions = New SAPbouiCOM.ConditionsClass

        '-- [ Documento ] ----------------------------------------------------------------------------------

        oCond = oConditions.Add
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code

        Return oConditions

    End Function

    Private _Ds As SAPbouiCOM.DBDataSource

    Private Sub LoadDataSource()
        ' The data source is created on the first call and reused on later calls.
        If _Ds Is Nothing Then _Ds = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQ_INFNF")

        _Ds.Query(GetConditions)

        ' An empty result means insert mode, so one record is seeded with the parent keys and
        ' delete stays hidden.
        If _Ds.Size = 0 Then
            _Ds.InsertRecord(0)
            _Ds.SetValue("U_DocEntry", 0, _DocEntry)
            _Ds.SetValue("U_ObjType", 0, _ObjType)
            _Ds.SetValue("U_CodeDetCont", 0, _CodeDetCont)
            txt1.String = txt1.String
            btnDel.Visible = False
        Else
            txt3.String = txt3.String
            ' Once a record exists, serie and nDoc are locked and only unidRat stays editable.
            txt1.Enabled = False
            txt2.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSource()
        txt1.DataBind.SetBound(True, _Ds.TableName, "U_serie")
        txt2.DataBind.SetBound(True, _Ds.TableName, "U_nDoc")
        txt3.DataBind.SetBound(True, _Ds.TableName, "U_unidRat")
    End Sub

    Private Function GetFieldsMap() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim fieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        '-- [ Campos ] -----------------------------------------------------------------------------------

        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeDetCont", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nDoc", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_unidRat", GetType(Double), False))

        Return fieldsMap

    End Function

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' Application-level events arrive for every open form, so events from other forms are
        ' ignored here.
        If FormUID <> MyBase.SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction Then
            Select Case pVal.EventType
                Case SAPbouiCOM.BoEventTypes.et_KEY_DOWN, SAPbouiCOM.BoEventTypes.et_COMBO_SELECT
                    ' Any key other than Tab, or a combo selection, sets the caption back to
                    ' "Atualizar", so the next click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                Case SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD
                    ' Releasing both references ends event handling for this closed form.
                    DisposeFRM()
            End Select
        End If
    End Sub

    Private Sub DisposeFRM()
        _Ds = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' Only the after-action pass of the click is handled.
            If Not pVal.ActionSuccess Then Exit Sub

            ' The caption works as the form's state, where "OK" means nothing has changed since
            ' the last save.
            If btnUP.SBOButton.Caption = "OK" Then
                btnUP.SBOForm.Close()
            Else
                ' If Save throws, the caption and field states stay unchanged and the error goes
                ' to the status bar.
                Save()
                btnUP.SBOButton.Caption = "OK"
                MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                txt3.String = txt3.String
                ' This puts the form into the same edit-mode state that LoadDataSource sets for an
                ' existing row.
                txt1.Enabled = False
                txt2.Enabled = False
                btnDel.Visible = True
                _FrmDetCont.LoadGridNFs()
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub


    Private Sub Save()
        Dim oCrud As New Entities.Crud.CrudNFs(_Ds, GetFieldsMap, MyBase.SBOCompany)
        ' An exception from Validate prevents Save from running.
        oCrud.Validate()
        oCrud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If MyBase.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim __CrudObj As New Entities.Crud.CrudNFs(_Ds, GetFieldsMap, MyBase.SBOCompany)
                    __CrudObj.Remove()
                    MyBase.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' The parent grid is refreshed before this form closes.
                    _FrmDetCont.LoadGridNFs()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            ' Cancel closes the form without saving any pending edits.
            MyBase.SBOForm.Close()
        End If
    End Sub

End Class
End Namespace
