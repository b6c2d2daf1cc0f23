' Runs a version update from a hidden form. Show puts the form off-screen, creates a
' VersionController for the running application, hooks its restart, finish and progress events to
' this form, and then calls Update. Restart and finish notices are raised again as this class's
' own events. The form is closed after Update returns or fails.
Imports Norritec.CTe.Controllers
Imports SAPbouiCOM

Namespace Forms
Public Class LORLEZAVersionStepsPGB
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Events and Structures "

    Public Event OnCloseSAP(ByVal Msg As String)
    Public Event OnFinishUpdate()

#End Region

#Region " Class Variables "

    Private WithEvents _SBOApplication As SAPbouiCOM.Application

#End Region

#Region " Methods "

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Shadows Sub Show()
        Try
            Me.SBOForm.Visible = False
            Me.SBOForm.Left = -500
            Me.SBOForm.Top = -500

            MyBase.Show()
            ' Hiding and moving are done again after MyBase.Show, so the form stays out of view
            ' once shown.
            Me.SBOForm.Visible = False
            Me.SBOForm.Left = -500
            Me.SBOForm.Top = -500
            _SBOApplication = B1.Forms.Adapters.ApplicationAdapter.GetApplication
            With New VersionController(_SBOApplication)
                AddHandler .OnRestarting, AddressOf CloseSAPAux
                AddHandler .OnFinishUpdate, AddressOf OnFinishUpdateAux
                AddHandler .OnSetProgressBarMsg, AddressOf Me.SetProgressBarMsg
                AddHandler .OnCloseProgressBar, AddressOf Me.CloseProgressBar

                ' The handlers are attached before Update, so events raised during the update
                ' reach this form.
                .Update()
            End With
        Catch ex As Exception
            ' Errors go to the status bar and are not thrown, so the Finally block still closes
            ' the form.
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            If (Me.SBOForm IsNot Nothing) Then
                Me.SBOForm.Close()
            End If
        End Try
    End Sub

    Private Sub CloseSAPAux(Optional ByVal Msg As String = "")
        ' Callers of OnCloseSAP get the controller's message; it is empty if none was passed.
        RaiseEvent OnCloseSAP(Msg)
    End Sub

    Private Sub OnFinishUpdateAux()
        RaiseEvent OnFinishUpdate()
    End Sub

#End Region

End Class
End Namespace
