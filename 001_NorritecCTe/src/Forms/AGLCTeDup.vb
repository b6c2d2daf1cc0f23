' A confirmation dialog that re-queries SEFAZ for a document by its access key and then refreshes
' the parent CT-e form. Show must be called first: it stores the document entry, object type,
' configuration, version and parent form, and copies the parent's txtCA value into txtCh. Saving
' asks for confirmation, sends the request through the v400 or v300 sender, reloads the parent's
' event grid and closes the dialog. Until the form unloads, the item-event handler relabels the
' save button as soon as the user edits something.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports B1.Forms.Adapters
Imports Norritec.CTe.Models

Namespace Forms
Public Class AGLCTeDup
    Inherits B1.Forms.Adapters.FormAdapter

    Private WithEvents _Application As SAPbouiCOM.Application
    Private _DocEntry As Integer
    Private _ObjType As Integer
    Private _Config As ConfigCTeModel
    Private _Parent As LORLEZAFrmCTeIde
    Private _VerCte As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' Only before-action events of this dialog are handled; key presses and combo selections
        ' count as edits.
        If FormUID = SBOForm.UniqueID AndAlso pVal.BeforeAction AndAlso (pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT) Then
            ' Tab is excluded so that moving focus between fields does not relabel the button.
            If Not pVal.CharPressed = vbKeyTab Then
                btnSave.SBOButton.Caption = "Atualizar"
            End If
        ElseIf FormUID = SBOForm.UniqueID AndAlso pVal.BeforeAction AndAlso pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
            ' Clearing the WithEvents field detaches ItemEvent, so a closed dialog stops receiving
            ' application-wide events.
            _Application = Nothing
        End If
    End Sub

    Public Sub Show(ByVal Parent As LORLEZAFrmCTeIde, DocEntry As String, ObjType As Integer, Config As ConfigCTeModel, VerCte As String)
        Try
            MyBase.Show()
            ' Assigning _Application is what subscribes the ItemEvent handler, so events are only
            ' seen after Show runs.
            _Application = SBOApplication
            _Parent = Parent
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Config = Config
            _VerCte = VerCte

            txtCh.Value = Parent.txtCA.String
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSave.et_CLICK
        ' Acting only on ActionSuccess runs the save after the click has completed, not in the
        ' before-action pass.
        If pVal.ActionSuccess Then
            Save()
        End If
    End Sub

    Private Sub Save()
        Try
            ' MessageBox returns 1 for the first button ("Sim"); any other answer leaves the
            ' dialog open and sends nothing.
            Dim buttonPressedAux As Integer = SBOApplication.MessageBox("Confirma a reconsulta?", 2, "Sim", "Não")
            If buttonPressedAux = 1 Then
                SBOApplication.SetStatusBarMessage("Consultando SEFAZ. Aguarde...", 20, False)

                ' When _VerCte equals 2 the v400 sender is used; any other value goes to the v300
                ' sender.
                If _VerCte = 2 Then
                    SEFAZInterfaces.enviadorCTev400.CheckCteRetRecepcaoDupRej204(_DocEntry, _ObjType, txtCh.String, _Config, SBOCompany)
                Else
                    SEFAZInterfaces.enviadorCTev300.CheckCteRetRecepcaoDupRej204(_DocEntry, _ObjType, txtCh.String, _Config, SBOCompany)
                End If

                ' A failure while reloading the parent grid is ignored, so the success message and
                ' close still happen.
                Try
                    _Parent.LoadGridEventos()
                Catch
                End Try

                SBOApplication.SetStatusBarMessage("Consulta realizada, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", BoMessageTime.bmt_Medium, False)
                SBOForm.Close()
            End If
        Catch ex As Exception
            ' Errors from the query go to both the status bar and a message box, and the dialog
            ' stays open.
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
