' Edits one record of the user table "@LORLEZA_CTE_COMP", a value component with a number, name
' and value that belongs to the document given by DocEntry and ObjType, and is opened from an
' AGLCTeOsFrSerImp form. Show stores the caller and keys, loads the row matching Code and binds
' three text fields to it. When no row matches, it prefills a blank row with the document keys, so
' the form inserts instead of updating. Save and delete go through CrudComp with the shared field
' map, then refresh the caller's grid.
Imports System.Windows.Forms
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports System.Collections.Generic

Namespace Forms
Public Class AGLCTeCompOS
    Inherits B1.Forms.Adapters.FormAdapter

    Dim _FrmCte As AGLCTeOsFrSerImp
    Dim _DocEntry As Integer
    Dim _ObjType As String
    Dim _Code As String
    Dim _DsComp As DBDataSource

    ''' <summary>
    ''' With the default Code, the query matches only a row whose Code is "-1". If there is none,
    ''' the form starts a new record.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeOsFrSerImp, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops redraws while the data source loads and binds. The Finally block
            ' unfreezes the form even when loading throws.
            MyBase.SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field subscribes _Application_ItemEvent to the
            ' application's item events. DisposeFRM clears it to end the subscription.
            _Application = SBOApplication
            ' Load must run before the binding step, because SetDataSourceComp reads
            ' _DsComp.TableName.
            LoadDataSourceComp()
            SetDataSourceComp()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Configurações do ParamExiSelCFOP e Acoes do Form"

#Region "Tabela 260 Componentes do Valor da Prestação do Serviço"

#Region "Metódos e Função a Tabela 260 Componentes do Valor da Prestação do Serviço"

    Private Function GetConditionsComp() As SAPbouiCOM.Conditions
        Dim oConds As New SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oCond = oConds.Add()
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code
        Return oConds
    End Function

    Private Sub LoadDataSourceComp()
        ' Reuses the data source if it was already added on this form.
        If _DsComp Is Nothing Then
            _DsComp = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")
        End If
        _DsComp.Query(GetConditionsComp)

        ' Size 0 means no stored component. Row 0 is inserted with the document keys, the
        ' component number stays editable, and delete is hidden because nothing is saved yet. For
        ' an existing row, the number is locked and delete is offered.
        If _DsComp.Size = 0 Then
            _DsComp.InsertRecord(0)
            _DsComp.SetValue("U_DocEntry", 0, _DocEntry)
            _DsComp.SetValue("U_ObjType", 0, _ObjType)
            Me.txt262.String = Me.txt262.String
            Me.txt262.Enabled = True
            Me.btnDel.Visible = False
        Else
            Me.txt260.String = Me.txt260.String
            Me.txt262.Enabled = False
            Me.btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSourceComp()
        Me.txt262.DataBind.SetBound(True, _DsComp.TableName, "U_nComp")
        Me.txt260.DataBind.SetBound(True, _DsComp.TableName, "U_xNome")
        Me.txt261.DataBind.SetBound(True, _DsComp.TableName, "U_vComp")
    End Sub

    ''' <summary>
    ''' Save and remove both use this one map, so they see the same five columns and the same
    ''' True/False flags.
    ''' </summary>
    Public Shared Function GetFieldsMapComp() As List(Of [Interface].CrudUserTable.FieldType)
        Dim ret As New List(Of [Interface].CrudUserTable.FieldType)

        ret.Add(New [Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False))
        ret.Add(New [Interface].CrudUserTable.FieldType("U_vComp", GetType(Double), False))
        ret.Add(New [Interface].CrudUserTable.FieldType("U_nComp", GetType(Integer), True))
        ret.Add(New [Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        ret.Add(New [Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return ret
    End Function

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' ItemEvent is raised for every open form, so only events whose UID matches this form are
        ' handled.
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key except Tab, and any combo selection, counts as an edit. Resetting
                    ' the caption to "Atualizar" makes the next click save instead of close.
                    If pVal.CharPressed <> Keys.Tab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Releasing _Application on unload stops this closed form from receiving
                    ' further events.
                    Me.DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsComp = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                ' The caption holds the form's state: "OK" means nothing changed since the last
                ' save, so a click closes the form.
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else
                    SaveComp()
                    Me.txt260.Value = Me.txt260.Value
                    ' After a successful save the record exists, so the controls switch to the
                    ' same state as the existing-row branch of LoadDataSourceComp.
                    Me.txt262.Enabled = False
                    Me.btnDel.Visible = True
                    _FrmCte.LoadGridComp(True)
                    Me.btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub


    Private Sub SaveComp()
        With New CrudComp(_DsComp, GetFieldsMapComp, SBOCompany)
            ' If Validate or Save throws, control goes to the Catch. The caption stays
            ' "Atualizar", so the user can correct the data and click again.
            .Validate()
            .Save()
        End With
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". Any other answer leaves the
                ' record untouched.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    With New CrudComp(_DsComp, GetFieldsMapComp, SBOCompany)
                        .Remove()
                    End With
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridComp(True)
                    MyBase.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel closes without saving, so edits made in the bound fields are not written.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

#End Region

#End Region


#End Region

End Class
End Namespace
