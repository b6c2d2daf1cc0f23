' Edits one record of the user table @LORLEZA_CTE_CARGAESP for the document given by DocEntry and
' ObjType, inside an SAP Business One form. Show saves the caller's context, looks the record up
' by Code and binds the text field to U_cIMP. If no row matches, it adds an empty row stamped with
' the document keys and hides the delete button. The update button saves through CrudCargaEsp,
' reloads by the saved Code and changes its caption to "OK", so the next click closes the form.
' Any key other than Tab, or a combo change, switches the caption back to "Atualizar".
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeCEsp
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Construtor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Private Fields"

    Private _FrmCte As LORLEZAFrmCTe

    Private _DocEntry As Integer
    Private _ObjType As String
    ''' <summary>
    ''' Key of the record being edited, "-1" by default; after a save it holds the Code read back
    ''' from the data source.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Added to the form on the first load and reused by later reloads; DisposeFRM clears it.
    ''' </summary>
    Private _DsCargaEsp As SAPbouiCOM.DBDataSource

#End Region

#Region "Methods"

#Region "Public Methods  & Functions"

    ''' <summary>
    ''' The form stays frozen while loading; any error goes to the status bar, and Finally always
    ''' unfreezes the form.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")
        Try

            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Setting this WithEvents field is what connects _Application_ItemEvent to this form's
            ' events.
            _Application = Me.SBOApplication

            LoadDataSourceCargaEsp()
            SetDataSourceCargaEsp()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Matches on Code only; with the default "-1" this usually finds no row, so the load takes the
    ''' new-record branch.
    ''' </summary>
    Private Function GetConditionsCargaEsp() As SAPbouiCOM.Conditions
        Dim cons As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim con As SAPbouiCOM.Condition

        con = cons.Add()
        con.Alias = "Code"
        con.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        con.CondVal = _Code

        Return cons
    End Function

    Private Sub LoadDataSourceCargaEsp()

        If _DsCargaEsp Is Nothing Then
            _DsCargaEsp = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_CARGAESP")
        End If

        _DsCargaEsp.Query(GetConditionsCargaEsp())

        ' A new record gets its document keys now, so saving it later links it to the calling
        ' document.
        If _DsCargaEsp.Size = 0 Then
            _DsCargaEsp.InsertRecord(0)
            _DsCargaEsp.SetValue("U_DocEntry", 0, _DocEntry)
            _DsCargaEsp.SetValue("U_ObjType", 0, _ObjType)

            btnDel.Visible = False
        Else
            btnDel.Visible = True

        End If


        txt3.String = txt3.String

    End Sub

    Private Sub SetDataSourceCargaEsp()
        txt3.DataBind.SetBound(True, _DsCargaEsp.TableName, "U_cIMP")
    End Sub

    ''' <summary>
    ''' Column names here must match those bound in the data source, because CrudCargaEsp reads
    ''' values through this map.
    ''' </summary>
    Private Function GetFieldsMapCargaEsp() As List(Of CrudUserTable.FieldType)
        Dim lFields As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)

        lFields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        lFields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        lFields.Add(New CrudUserTable.FieldType("U_cIMP", GetType(String), True))

        Return lFields
    End Function

#End Region

#End Region

#Region "Properties"

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The application raises events for every form, so this keeps only this form's
        ' before-action events.
        If (FormUID = SBOForm.UniqueID) Then
            If (pVal.BeforeAction) Then
                If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT) Then

                    ' Tab only moves focus, so it does not count as an edit.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf (pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD) Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()

        _DsCargaEsp = Nothing

        ' Clearing the WithEvents field stops event handling for this closed form.
        _Application = Nothing
    End Sub

#End Region

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then
                ' When the caption is "OK", nothing has changed since the last save, so the click
                ' only closes the form.
                If btnUP.SBOButton.Caption = "OK" Then btnUP.SBOForm.Close() : Return

                SaveCargaEsp()
                ' The reload queries by this Code, so the form now shows the saved row and the
                ' delete button becomes visible.
                _Code = _DsCargaEsp.GetValue("Code", 0).Trim
                LoadDataSourceCargaEsp()

                btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub


    Private Sub SaveCargaEsp()
        Dim crdEntidade As CrudCargaEsp
        crdEntidade = New CrudCargaEsp(_DsCargaEsp, GetFieldsMapCargaEsp(), SBOCompany)
        ' If Validate throws, Save is skipped and the Catch shows the message; the caption stays
        ' "Atualizar".
        crdEntidade.Validate()
        crdEntidade.Save()
    End Sub


    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim"; any other answer cancels the
                ' delete.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") <> 1 Then Return

                Dim crdEntidade As CrudCargaEsp
                crdEntidade = New CrudCargaEsp(_DsCargaEsp, GetFieldsMapCargaEsp(), SBOCompany)
                crdEntidade.Remove()

                SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                Me.SBOForm.Close()
            End If

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        ' Closes without saving; the unload event then runs DisposeFRM.
        If pVal.ActionSuccess Then Me.SBOForm.Close()
    End Sub

End Class
End Namespace
