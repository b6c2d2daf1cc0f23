' Edits a single record of the user table @LORLEZA_CTE_LACRODO, showing its U_nLacre value in
' txt1. Show stores the calling form's context, queries the table by Code and binds the text box.
' If nothing matches, a blank row is added and tied to the given DocEntry and ObjType. The update
' button's caption acts as state: "Atualizar" means there are edits to save, and "OK" means the
' next click closes the form. Saving and deleting go through CrudLacRodo, built over the same data
' source.
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Forms
Partial Public Class AGLCTeLRod

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Context passed in by Show. _Code selects the record, and its default of "-1" is used as the
    ''' query value when the caller gives no Code.
    ''' </summary>
    Private _FrmCte As LORLEZAFrmCTe
    Private _DocEntry As Int32
    Private _ObjType, _Code As String
    Private _DsLacRodo As DBDataSource
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Int32, ObjType As Int32, Optional Code As String = "-1")

        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            ' Freezing hides redraws while data loads. The Finally block always unfreezes, even
            ' after an error.
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code


            ' Assigning the WithEvents field connects _Application_ItemEvent for this form.
            _Application = SBOApplication

            LoadDataSourceLacRodo()
            SetDataSourceLacRodo()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub
    Private Function GetConditionsLacRodo() As Conditions
        Dim oCons As Conditions = New Conditions()
        Dim oCon As Condition = oCons.Add()

        oCon.Alias = "Code"
        oCon.Operation = BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons
    End Function
    Private Sub LoadDataSourceLacRodo()

        ' The data source is added only once per form. Reloads after a save reuse it and only run
        ' a new query.
        If _DsLacRodo Is Nothing Then
            _DsLacRodo = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LACRODO")
        End If

        _DsLacRodo.Query(GetConditionsLacRodo())

        txt1.String = txt1.String
        'Inseri uma linha para atualização quando não existir.
        If _DsLacRodo.Size = 0 Then
            _DsLacRodo.InsertRecord(0)
            _DsLacRodo.SetValue("U_DocEntry", 0, _DocEntry)
            _DsLacRodo.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceLacRodo()
        txt1.DataBind.SetBound(True, _DsLacRodo.TableName, "U_nLacre")

    End Sub

    ''' <summary>
    ''' Columns and types that CrudLacRodo reads from the data source.
    ''' </summary>
    Private Function GetFieldsMapLacRodo() As List(Of CrudUserTable.FieldType)
        Dim fields As New List(Of CrudUserTable.FieldType)

        fields.Add(New CrudUserTable.FieldType("U_nLacre", GetType(String), True))
        fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
        fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fields

    End Function

#Region "Framework"
    Private WithEvents _Application As SAPbouiCOM.Application
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' The handler receives events for every form in the application, so events from other
        ' forms are ignored.
        If FormUID <> SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction Then
            Select Case pVal.EventType
                Case SAPbouiCOM.BoEventTypes.et_KEY_DOWN, SAPbouiCOM.BoEventTypes.et_COMBO_SELECT
                    ' Any key other than Tab, or a combo selection, switches the button to
                    ' "Atualizar", so the next click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                Case SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD
                    DisposeFRM()
            End Select
        End If

    End Sub

    Private Sub DisposeFRM()
        ' Setting the WithEvents field to Nothing disconnects the application event handler once
        ' the form unloads.
        _DsLacRodo = Nothing
        _Application = Nothing
    End Sub

#End Region

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' A first click with caption "OK" closes the form. After a save, the caption is set
            ' back to "OK".
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveLacRodo()
                    ' The reload queries by whatever Code row 0 holds after the save, instead of
                    ' the Code the form was opened with.
                    _Code = _DsLacRodo.GetValue("Code", 0).Trim()
                    LoadDataSourceLacRodo()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, , True)
        End Try
    End Sub

    Private Sub SaveLacRodo()

        Dim _DsLacRodo1 As CrudLacRodo = New CrudLacRodo(_DsLacRodo, GetFieldsMapLacRodo(), SBOCompany)
        ' Validate runs before Save. An exception from either one reaches the click handler's
        ' Catch and is shown in the status bar.
        _DsLacRodo1.Validate()
        _DsLacRodo1.Save()

    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". Any other answer leaves the
                ' record unchanged.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim _DsLacRodo1 As CrudLacRodo = New CrudLacRodo(_DsLacRodo, GetFieldsMapLacRodo(), SBOCompany)
                    _DsLacRodo1.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    SBOForm.Close()
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, , True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then SBOForm.Close()
    End Sub
End Class
End Namespace
