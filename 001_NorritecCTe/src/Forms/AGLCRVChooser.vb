' Lets the user pick a report version: Show fills a combo box with the numeric versions from
' CReportsController and preselects the one it reports as usable. Save passes the chosen
' description to SetCrystalVersionCurrentVersion, then raises OnCloseAddon for listeners.
Option Explicit On
Imports Norritec.CTe.Controllers

Namespace Forms
Public Class AGLCRVChooser

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Delegate Sub OnCloseAddonEventHandler()
    Public Event OnCloseAddon As OnCloseAddonEventHandler


    Public Shadows Sub Show()
        Try
            ' The save button stays disabled while the combo is filled.
            Me.btnSave.Enabled = False
            MyBase.Show()
            Me.AddValidValuesVersionCombo()

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
        Finally
            ' Re-enabled only when the form exists, so a failed Show can leave saving disabled.
            If SBOForm IsNot Nothing Then
                Me.btnSave.Enabled = True
            End If
        End Try
    End Sub

    Private Sub AddValidValuesVersionCombo()
        ' Empty-value placeholder; Save ignores a selection whose value is empty.
        Me.ddlV.SBOComboBox.ValidValues.Add("", "Selecione")
        Dim ListVersions = CReportsController.GetCRVersions("")

        For i As Integer = 0 To ListVersions.Count - 1
            If IsNumeric(ListVersions(i)) Then
                ' The value is the list index, so skipped non-numeric entries leave gaps, e.g.
                ' values 0 and 2.
                Me.ddlV.SBOComboBox.ValidValues.Add(i.ToString, ListVersions(i))
            End If
        Next

        Dim defaultVersion As String = "Selecione"

        ' A failing lookup keeps the placeholder preselected.
        Try
            Dim currentVersion As String = CReportsController.GetUsableCRVersion()

            If Not String.IsNullOrEmpty(currentVersion) Then
                defaultVersion = currentVersion
            End If
        Catch
        End Try


        ' Matched by description, not value.
        Me.ddlV.SBOComboBox.Select(defaultVersion, SAPbouiCOM.BoSearchKey.psk_ByDescription)
    End Sub

    Private Sub btnSave_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSave.et_CLICK
        If pVal.ActionSuccess Then
            Me.Save()

        End If
    End Sub

    Private Sub Save()
        Try
            If ddlV.SBOComboBox.Selected IsNot Nothing AndAlso ddlV.SBOComboBox.Selected.Value <> "" Then
                CReportsController.SetCrystalVersionCurrentVersion(SBOApplication, SubMain.SBOShutDown, Me.ddlV.SBOComboBox.Selected.Description)
                RaiseEvent OnCloseAddon()
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally

            Me.btnSave.Enabled = True
        End Try

    End Sub


End Class
End Namespace
