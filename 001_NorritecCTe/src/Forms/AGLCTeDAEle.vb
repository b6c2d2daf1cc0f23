' Edits a single record of the user table @LORLEZA_CTE_IDDOCANTELE that belongs to a parent
' AGLCTeDAnt form. Show stores the keys, loads the record by Code and binds the text field, then
' starts listening to application events. If no row matches, a new row is prefilled with the
' emissor, DocEntry and ObjType. The update button toggles between saving and closing. After each
' save or delete the parent's grid is reloaded.
Option Strict Off
Namespace Forms
Partial Public Class AGLCTeDAEle

    ''' <summary>
    ''' Parent form whose grid is reloaded after every save or delete made here.
    ''' </summary>
    Private _FrmDAnt As AGLCTeDAnt

    Private _DocEntry As Integer
    Private _ObjType As String
    Private _CodeEmissor As String
    Private _Code As String

    Private _DsIdDocAntEle As SAPbouiCOM.DBDataSource

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Code defaults to "-1". Unless a row with that Code exists, the form opens on a new record.
    ''' </summary>
    Public Shadows Sub Show(ByRef FrmDAnt As AGLCTeDAnt, DocEntry As Integer, ObjType As Integer, CodeEmissor As String, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...",
                        SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing hides the redraws during loading; the Finally block unfreezes even when
            ' loading throws.
            SBOForm.Freeze(True)

            'Carrega as variáveis globais
            _FrmDAnt = FrmDAnt
            _DocEntry = DocEntry
            ' The Integer ObjType is stored in a String field, which works only because Option
            ' Strict is Off.
            _ObjType = ObjType
            _CodeEmissor = CodeEmissor
            _Code = Code
            ' Assigning the WithEvents field is what starts delivery of item events to this form's
            ' handlers.
            _Application = SBOApplication

            ' The data source must be loaded before binding, since binding uses its TableName.
            LoadDataSourceIdDocAntEle()
            SetDataSourceIdDocAntEle()

            ' An empty text clears the "Aguarde" message once loading finishes.
            SBOApplication.StatusBar.SetText("",
                        SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message,
                        SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "QueryManager - Data"

    Private Function GetConditionsIdDocAntEle() As SAPbouiCOM.Conditions
        Dim Conditions As New SAPbouiCOM.Conditions
        Dim Condition As SAPbouiCOM.Condition

        Condition = Conditions.Add()
        Condition.Alias = "Code"
        Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Condition.CondVal = _Code

        Return Conditions
    End Function

#End Region

#Region "Carrega dados de IdDocAntEle"

    Private Sub LoadDataSourceIdDocAntEle()
        ' The data source is added only once per form instance, so a repeated Show on the same
        ' form reuses it.
        If _DsIdDocAntEle Is Nothing Then _DsIdDocAntEle = SBOForm.DataSources().DBDataSources.Add("@LORLEZA_CTE_IDDOCANTELE")
        _DsIdDocAntEle.Query(GetConditionsIdDocAntEle())
        ' With no matching row, a blank record is inserted at index 0 and prefilled with the
        ' parent's keys. Delete stays hidden because nothing is stored yet.
        If _DsIdDocAntEle.Size = 0 Then
            _DsIdDocAntEle.InsertRecord(0)
            _DsIdDocAntEle.SetValue("U_CodeEmissor", 0, _CodeEmissor)
            _DsIdDocAntEle.SetValue("U_DocEntry", 0, _DocEntry)
            _DsIdDocAntEle.SetValue("U_ObjType", 0, _ObjType)

            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If
    End Sub

#End Region

#Region "SetDataSource"

    Private Sub SetDataSourceIdDocAntEle()
        txt1.DataBind.SetBound(True, _DsIdDocAntEle.TableName, "U_chave")
    End Sub

#End Region

#Region "Fields Map"

    Private Function GetFieldsMapIdDocAntEle() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chave", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeEmissor", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return FieldsMap
    End Function

#End Region

#Region "Application Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The application raises events for all open forms, so anything not aimed at this form is
        ' ignored.
        If FormUID <> SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction = True Then
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                ' Any keystroke except Tab, and any combo pick, counts as an edit and switches the
                ' button back to save mode.
                If pVal.CharPressed <> vbKeyTab Then
                    btnUP.SBOButton.Caption = "Atualizar"
                End If
            ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                ' Dropping _Application detaches the event handler so a closed form stops
                ' receiving events.
                DisposeFRM()
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsIdDocAntEle = Nothing
        _Application = Nothing
    End Sub

#End Region

#Region "Buttons Event"

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' After a successful save the caption reads "OK", so the next click closes the
                ' form unless a later edit has reset it.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveIdDocAntEle()
                    btnDel.Visible = True
                    ' The parent grid is refreshed so the saved record shows there without
                    ' reopening.
                    _FrmDAnt.LoadGridIdDocAntEle()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.",
                                                    SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub SaveIdDocAntEle()
        Dim CrudIdDocAntEle As New Entities.Crud.CrudIdDocAntEle(_DsIdDocAntEle, GetFieldsMapIdDocAntEle, SBOCompany)
        ' Validate runs first; if it throws, Save is skipped and the message appears through the
        ' Catch below.
        CrudIdDocAntEle.Validate()
        CrudIdDocAntEle.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then SBOForm.Close()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim CrudIdDocAntEle As New Entities.Crud.CrudIdDocAntEle(_DsIdDocAntEle, GetFieldsMapIdDocAntEle, SBOCompany)
                    CrudIdDocAntEle.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.",
                                                    SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmDAnt.LoadGridIdDocAntEle()
                    ' Closing raises FORM_CLOSE, which runs DisposeFRM to release the data source
                    ' and the event hook.
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

#End Region

End Class
End Namespace
