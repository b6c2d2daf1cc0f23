' Edits one row of the "@LORLEZA_CTE_BALSA" user table, found by Code and linked to a parent
' document by DocEntry and ObjType, for the AGLCTeFrMAqu form that opened it. Show stores the
' caller and keys, queries the row and binds txt1 to U_xBalsa. If no row matches, a blank row is
' seeded with the document keys and the delete button is hidden. Typing marks the form as changed
' by setting the update button's caption to "Atualizar". A click on it then saves, reloads and
' refreshes the caller's grid, and the next click closes the form.
Imports SAPbouiCOM
Imports System.Collections.Generic
Namespace Forms
Partial Public Class AGLCTeBal
    Inherits B1.Forms.Adapters.FormAdapter

    Dim _FrmCte As AGLCTeFrMAqu
    Dim _DocEntry As Integer
    Dim _ObjType As String
    Dim _Code As String

    Dim _DsBalsa As DBDataSource

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ObjType comes in as an Integer and is stored as a String. With the default Code of "-1", the
    ''' query finds only a row whose Code is "-1". When there is none, a new blank row is started.
    ''' </summary>
    Sub Show(ByRef FrmCte As AGLCTeFrMAqu, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, CType(1, BoStatusBarMessageType))

            ' Stops repainting while the form loads. The Finally block unfreezes the form even if
            ' loading fails.
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field attaches _Application_ItemEvent, so this form
            ' receives item events only from this point on.
            _Application = SBOApplication

            LoadDataSourceBalsa()
            SetDataSourceBalsa()
            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, CType(-1, BoStatusBarMessageType))
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "DATASOURCE"
    Private Function GetConditionsBalsa() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition
        oCons = New SAPbouiCOM.Conditions
        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        GetConditionsBalsa = oCons
    End Function

    Private Sub LoadDataSourceBalsa()
        If _DsBalsa Is Nothing Then
            ' The data source is added only on the first load. Reloads after a save query this
            ' same instance again.
            _DsBalsa = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_BALSA")
        End If
        _DsBalsa.Query(GetConditionsBalsa)
        txt1.String = txt1.String
        ' An empty result means a new record. The document keys are written now so that they are
        ' saved with it, and deletion is hidden because there is nothing stored yet.
        If _DsBalsa.Size = 0 Then
            _DsBalsa.InsertRecord(0)
            _DsBalsa.SetValue("U_DocEntry", 0, _DocEntry)
            _DsBalsa.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSourceBalsa()
        txt1.DataBind.SetBound(True, _DsBalsa.TableName, "U_xBalsa")
    End Sub

    Private Function GetFieldsMapBalsa() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim map As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        map.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xBalsa", GetType(String), True))
        map.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        map.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return map
    End Function

#End Region

#Region "Form Events"
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' The application raises this event for every open form, so the UniqueID check limits it to
    ''' this one.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' A Tab key press only moves focus, so it does not mark the form as changed.
                    If Not pVal.CharPressed = vbKeyTab Then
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

    ''' <summary>
    ''' Clearing _Application detaches the WithEvents handler, so the closed form stops reacting to
    ''' application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsBalsa = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' The caption acts as the form's state: "OK" means nothing has changed since the
                ' last save.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If validation or saving throws, the exception goes to the Catch below and
                    ' the caption keeps "Atualizar".
                    SaveBalsa()
                    ' The saved row's Code is read back so that the reload queries that row. A
                    ' non-empty result then shows the delete button.
                    _Code = _DsBalsa.GetValue("Code", 0).Trim
                    LoadDataSourceBalsa()
                    _FrmCte.LoadGridBalsa()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save, so a failed check stops the save before anything is written.
    ''' </summary>
    Private Sub SaveBalsa()
        Dim crud As Entities.Crud.CrudBalsa = New Entities.Crud.CrudBalsa(_DsBalsa, GetFieldsMapBalsa, SBOCompany)
        crud.Validate()
        crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' A return value of 1 is the first button, "Sim". Any other choice leaves the
                ' record in place.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim crud As Entities.Crud.CrudBalsa = New Entities.Crud.CrudBalsa(_DsBalsa, GetFieldsMapBalsa, SBOCompany)
                    crud.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridBalsa()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

#End Region

End Class
End Namespace
