' Edits one row of the "@LORLEZA_CTE_PERCUR" user table for a CT-e form, holding a state code
' (U_xUFPer) tied to a document's DocEntry and ObjType. Show records the calling form and keys,
' then loads the row whose Code matches; if none matches, it prepares a new blank row. Typing or a
' combo change sets the update button's caption to "Atualizar", and that caption decides whether
' the button saves or closes. After a save or delete, the calling form's grid is reloaded through
' LoadGridPercu. Form unload clears the data source and event references.
Imports System.Collections.Generic
Imports SAPbouiCOM
Imports B1.Forms
Imports Norritec.CTe.Entities

Namespace Forms
Public Class AGLCTePercur
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As AGLCTeOsFrDadCom
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsPercu As SAPbouiCOM.DBDataSource

    '/// <summary>
    '/// Chamada de tela.
    '/// </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeOsFrDadCom, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")
        ' The form is frozen while it loads; Finally unfreezes it even when loading fails and the
        ' error is shown on the status bar.
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)

            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' The Integer ObjType is converted implicitly to a string here.
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field hooks _Application_ItemEvent, which watches this
            ' form's edits and unload.
            _Application = Me.SBOApplication

            ' Loading must come before binding, because SetDataSourcePercu uses the table name of
            ' the data source created here.
            LoadDataSourcePercu()
            SetDataSourcePercu()


            SBOApplication.StatusBar.SetText("")

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "DataSource Percu"
    ''' <summary>
    ''' Filters on Code = _Code; with the default "-1", the query usually finds nothing, so the form
    ''' opens on a new row.
    ''' </summary>
    Private Function GetConditionsPercu() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions
        Dim oCondition As SAPbouiCOM.Condition

        oConditions = New SAPbouiCOM.Conditions
        oCondition = oConditions.Add

        oCondition.Alias = "Code"
        oCondition.Operation = BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    Private Sub LoadDataSourcePercu()
        ' The data source is added to the form only once; later calls only run the query again.
        If _DsPercu Is Nothing Then
            _DsPercu = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PERCUR")
        End If

        _DsPercu.Query(GetConditionsPercu)

        ' No match means a new record: a blank row is seeded with the parent keys, and Delete is
        ' hidden because nothing is saved yet.
        If _DsPercu.Size = 0 Then
            _DsPercu.InsertRecord(0)
            _DsPercu.SetValue("U_DocEntry", 0, _DocEntry)
            _DsPercu.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        End If
    End Sub

    Private Sub SetDataSourcePercu()
        Me.txt1.DataBind.SetBound(True, _DsPercu.TableName, "U_xUFPer")
    End Sub

    ''' <summary>
    ''' Lists the columns the CRUD helper reads from the data source, with their types and a flag
    ''' for each.
    ''' </summary>
    Private Function GetFieldsMapPercu() As List(Of Crud.Interface.CrudUserTable.FieldType)


        Dim _Fields As New List(Of Crud.Interface.CrudUserTable.FieldType)

        _Fields.Add(New Crud.Interface.CrudUserTable.FieldType("U_xUFPer", GetType(String), True))
        _Fields.Add(New Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        _Fields.Add(New Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return _Fields
    End Function

#End Region

#Region "Footer"

#End Region

#Region "Application Events"
    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Any keystroke except Tab, or any combo selection, counts as an edit, so the
                    ' next button click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsPercu = Nothing
        _Application = Nothing
    End Sub

#End Region

#Region "btnUP Events"
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then

                ' "OK" means nothing is pending since the last save, so a click only closes the
                ' form.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If Validate or Save throws, the lines below are skipped: the caption stays
                    ' "Atualizar" and the user can retry.
                    SavePercu()
                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    btnDel.Visible = True
                    ' The parent form's grid is reloaded so it shows the saved row.
                    _FrmCte.LoadGridPercu()


                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

        End Try
    End Sub

    Private Sub SavePercu()

        Dim oCrud = New CRUD.CrudPercu(_DsPercu, GetFieldsMapPercu, Me.SBOCompany)

        ' Validate runs before Save, so a row that fails validation is never written.
        oCrud.Validate()
        oCrud.Save()
    End Sub

#End Region

#Region "btnDel Events"
    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try

            If pVal.ActionSuccess Then

                ' MessageBox returns 1 for the first button, "Sim"; any other answer leaves the
                ' record in place.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then

                    Dim oCrud = New CRUD.CrudPercu(_DsPercu, GetFieldsMapPercu, Me.SBOCompany)

                    oCrud.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    ' The parent grid is refreshed before this form closes, so the removed row
                    ' disappears from it.
                    _FrmCte.LoadGridPercu()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

        End Try
    End Sub

#End Region

#Region "btnCancel Events"
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

#End Region

End Class
End Namespace
