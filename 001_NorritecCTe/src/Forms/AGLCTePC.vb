' Shows counts of CT-e documents in several processing states for a chosen branch, and opens a
' detail form for each state. Show fills the document-model combo and the branch combo while the
' form is frozen. Choosing a branch either hides every other item or shows them and refreshes the
' counts through ShowUpdatedStatistics, which the refresh button also calls. Each state button
' builds an AGLCTePC2 from the current branch, a status value and the model filter from
' GetNfmCode, then shows it with this form as owner.
Imports Norritec.CTe.Models
Imports Norritec.CTe.Controllers

Namespace Forms
Partial Public Class AGLCTePC

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Freezing stops the form redrawing for every combo entry added. The Finally unfreezes it even
    ''' when loading fails, and any error is shown as a medium-length error in the status bar.
    ''' </summary>
    Public Overloads Sub Show()
        Try
            MyBase.Show()

            SBOForm.Freeze(True)

            ' The model combo is filled and selected before the branch combo. If selecting a
            ' branch raises the combo-select handler, that handler reads ddlMod through
            ' GetNfmCode, so ddlMod must already have a selection.
            LoadComboModCTe()

            Call LoadComboMultiBranch()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub LoadComboMultiBranch()
        ' Value 0 is a placeholder. The combo-select handler treats "0" as "no branch" and hides
        ' the rest of the form.
        Call ddlFil.ValidValues.Add(0, "Selecione")

        ' Each row's Id becomes the combo value and its Nome the description. The table is
        ' disposed once the rows are copied into the combo.
        Using _branchs = CompanyController.GetCompanies
            For Each r As DataRow In _branchs.Rows
                ddlFil.ValidValues.Add(r("Id"), r("Nome"))
            Next
        End Using

        ' With several branches the combo starts on the placeholder, so the user must pick one.
        ' Otherwise branch "1" is selected, which must be among the loaded Ids or Select throws
        ' and Show reports the error.
        If SubMain.IsMultiBranch Then
            ddlFil.SBOComboBox.Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
        Else
            ddlFil.SBOComboBox.Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
        End If
    End Sub

    Private Sub LoadComboModCTe()
        Call ddlMod.ValidValues.Add("1", "CT-e's (Modelo 57)")
        Call ddlMod.ValidValues.Add("2", "CT-e OS's (Modelo 67)")
        Call ddlMod.ValidValues.Add("3", "CT-e's e CT-e OS's")

        ' The default "3" covers both models.
        Call ddlMod.SBOComboBox.Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
    End Sub

    ''' <summary>
    ''' Turns the model selection into a comma-separated list of single-quoted codes. For example,
    ''' "2" gives '67' and "3" gives '57','67'. Any other value gives Nothing.
    ''' </summary>
    Private Function GetNfmCode() As String
        Select Case ddlMod.SBOComboBox.Selected.Value
            Case "1"
                Return "'57'"
            Case "2"
                Return "'67'"
            Case "3"
                Return "'57','67'"
            Case Else
        End Select
        Return Nothing
    End Function

    Private Sub ddlFil_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles ddlFil.et_COMBO_SELECT
        ' Runs only once the selection has taken effect, so Selected already holds the new branch.
        If pVal.ActionSuccess Then
            Try
                SBOForm.Freeze(True)

                Dim Visible As Boolean

                ' The counts are refreshed before the items become visible, so a newly chosen
                ' branch never shows the previous branch's numbers.
                If ddlFil.SBOComboBox.Selected.Value = "0" Then
                    Visible = False
                Else
                    Visible = True
                    Call ShowUpdatedStatistics()
                End If

                ' Every item except "1", the branch label and the branch combo takes the new
                ' visibility. Choosing the placeholder therefore hides all counts and buttons but
                ' still lets the user pick a branch.
                For i As Integer = 0 To SBOForm.Items.Count - 1
                    If Not (SBOForm.Items.Item(i).UniqueID = "1" Or
                            SBOForm.Items.Item(i).UniqueID = "lblFil" Or
                            SBOForm.Items.Item(i).UniqueID = "ddlFil") Then

                        SBOForm.Items.Item(i).Visible = Visible
                    End If
                Next

            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
            Finally
                SBOForm.Freeze(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the configuration for the branch Id selected in ddlFil and overrides its NfmCode with
    ''' the current model filter. Each DocumentController call then fills one count box in turn. An
    ''' exception stops the sequence, leaving the earlier boxes updated and the later ones
    ''' unchanged, and the message appears briefly in the status bar.
    ''' </summary>
    Public Sub ShowUpdatedStatistics()
        Try

            Dim oConfigCTe As ConfigCTeModel = ConfigCTeController.GetConfigCTe(CInt(ddlFil.SBOComboBox.Selected.Value))

            ' Set after loading, so the model combo rather than the stored configuration decides
            ' which models are counted.
            oConfigCTe.NfmCode = GetNfmCode()

            txtAE.SBOEditText.Value = DocumentController.GetQueryCTesWaitingSendingSefaz(oConfigCTe)

            txtEPR.SBOEditText.Value = DocumentController.GetQueryCTesPendingSefaz(oConfigCTe)

            txtCCD.SBOEditText.Value = DocumentController.GetQueryCTesInContingencyWithPrintedDACTe(oConfigCTe)

            txtCSD.SBOEditText.Value = DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe(oConfigCTe)

            txtASD.SBOEditText.Value = DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe(oConfigCTe)

            txtAPN.SBOEditText.Value = DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP(oConfigCTe)

            txtCanc.SBOEditText.Value = DocumentController.GetCTesCanceledQtyNotSentSefaz(oConfigCTe)

            txtREJ.SBOEditText.Value = DocumentController.GetQueryCTesRejectedOrDenied(oConfigCTe)

            txtExt.SBOEditText.Value = DocumentController.GetQueryCTeExternalWithoutAccessKey(oConfigCTe)

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        ' Works only in the after-action phase, so the click is handled once per press.
        If Not pVal.BeforeAction Then
            Try
                ' Disabling the button during the refresh blocks repeated clicks. The Finally
                ' re-enables it whatever happens.
                btnUP.SBOItem.Enabled = False

                Call ShowUpdatedStatistics()

            Finally
                btnUP.SBOItem.Enabled = True
            End Try
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If Not pVal.BeforeAction Then
            ' Closes the form after the click has been processed.
            SBOForm.Close()
        End If
    End Sub


    ''' <summary>
    ''' Every state button follows this pattern and differs only in CTeStatus. Branch and model
    ''' filter are read at click time, so the detail form reflects the current selections even if
    ''' the counts have not been refreshed.
    ''' </summary>
    Private Sub btnAE_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAE.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.WaitingSendingSefaz,
                 .NfmCode = GetNfmCode()
            }
            ' Passing this form to Show makes it the owner of the detail form.
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnEPR_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEPR.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.PendingSefaz,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnCCD_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCCD.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.ContingencyWithPrintedDACTe,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnCSD_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCSD.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.ContingencyWithoutPrintedDACT,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnASD_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnASD.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.AuthorizedWithoutPrintedDACTe,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnAPN_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAPN.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.AuthorizedEventsNotSentToBP,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnCanc_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCanc.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.CanceledQtyNotSentSefaz,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    Private Sub btnREJ_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnREJ.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.RejectedOrDenied,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' The last state button opens the detail list for external documents without an access key. It
    ''' uses the same branch and model filter as the other buttons.
    ''' </summary>
    Private Sub btnExt_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnExt.et_CLICK
        If Not pVal.BeforeAction Then
            Dim frm As New AGLCTePC2 With {
                 .BPLId = ddlFil.SBOComboBox.Selected.Value,
                 .BPLName = ddlFil.SBOComboBox.Selected.Description,
                 .CTeStatus = enCTeStatus.ExternalWithoutAccessKey,
                 .NfmCode = GetNfmCode()
            }
            frm.Show(Me)
        End If
    End Sub

End Class
End Namespace
