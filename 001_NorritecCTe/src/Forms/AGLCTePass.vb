' Edits one row of the user table @LORLEZA_CTE_PASS, whose U_xPass value is linked to a document
' by DocEntry and ObjType. Show stores the caller's keys and the parent form, loads the row
' matching Code, and binds txt1 to U_xPass. If no row matches, a blank row prefilled with the
' document keys is added and delete is hidden. The btnUP caption records the form's state: typing
' switches it to "Atualizar", and a click then saves through CrudPass, switches it to "OK" and
' refreshes the parent's grid, while a click on "OK" closes the form. Delete asks for
' confirmation, removes the row, refreshes the parent and closes.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTePass : Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As AGLCTeFrEntRet
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsPass As DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ObjType arrives as Integer but is stored in the String field _ObjType, which is the type the
    ''' field map declares for U_ObjType.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrEntRet, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")

        Try
            Me.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The Finally block unfreezes the form, so a failed load still leaves it usable.
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field hooks _Application_ItemEvent to application events;
            ' without it, edits would never switch btnUP to "Atualizar".
            Me._Application = SBOApplication

            LoadDataSourcePass()
            SetDataSourcePass()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

#Region "Methods"

#Region "Grid de Itens"
    ''' <summary>
    ''' Builds a single-condition filter, Code equal to _Code, so the query returns at most the rows
    ''' with that key.
    ''' </summary>
    Private Function GetConditionsPass() As SAPbouiCOM.Conditions
        Dim Conds As SAPbouiCOM.Conditions
        Dim Cond As SAPbouiCOM.Condition

        Conds = New SAPbouiCOM.ConditionsClass

        Cond = Conds.Add
        Cond.Alias = "Code"
        Cond.Operation = BoConditionOperation.co_EQUAL
        Cond.CondVal = _Code

        Return Conds
    End Function

    ''' <summary>
    ''' The data source is added only once per form and then reused on later loads.
    ''' </summary>
    Private Sub LoadDataSourcePass()
        If _DsPass Is Nothing Then
            _DsPass = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PASS")
        End If

        _DsPass.Query(GetConditionsPass)

        ' An empty result means a new record: row 0 is created with the document keys, and delete
        ' stays hidden until the first save.
        If _DsPass.Size = 0 Then
            _DsPass.InsertRecord(0)
            _DsPass.SetValue("U_DocEntry", 0, _DocEntry)
            _DsPass.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        End If

    End Sub

    Private Sub SetDataSourcePass()
        txt1.DataBind.SetBound(True, _DsPass.TableName, "U_xPass")
    End Sub

#End Region

    Private Function GetFieldsMapPass() As List(Of CrudUserTable.FieldType)
        Dim lstFields = New List(Of CrudUserTable.FieldType)

        lstFields.Add(New CrudUserTable.FieldType("U_xPass", GetType(String), True))
        lstFields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        lstFields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return lstFields
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set in Show and cleared in DisposeFRM.
    ''' </summary>
    Dim WithEvents _Application As SAPbouiCOM.Application
    'Eventos do Form
#Region "Eventos Application"

    ''' <summary>
    ''' Events for other forms are ignored because the handler compares FormUID with this form's
    ''' UniqueID.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it does not mark the record as changed.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If
            Else
                If pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If

            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsPass = Nothing

        ' Clearing the WithEvents field detaches the handler, so events stop reaching a closed
        ' form.
        _Application = Nothing
    End Sub

#End Region

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' "OK" means there are no unsaved edits, so the click only closes the form.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If SavePass throws, the caption stays "Atualizar" and the user can retry
                    ' after reading the status bar error.
                    SavePass()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    btnDel.Visible = True
                    _FrmCte.LoadGridPass()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save, so a validation exception stops the write.
    ''' </summary>
    Private Sub SavePass()
        Dim CrudObj As New CrudPass(_DsPass, GetFieldsMapPass, SBOCompany)
        CrudObj.Validate()
        CrudObj.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim CrudObj As New CrudPass(_DsPass, GetFieldsMapPass, SBOCompany)
                    CrudObj.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridPass()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

#End Region

End Class
End Namespace
