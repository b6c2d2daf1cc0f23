Namespace Forms
Partial Public Class LORLEZAVersionStepsPGB

    Private _ProgressBar As SAPbouiCOM.ProgressBar

    ''' <summary>
    ''' Handler of VersionController.OnSetProgressBarMsg: shows the step message and position on the
    ''' client's status-bar progress bar, creating it on the first step. Progress bar errors never
    ''' stop the update.
    ''' </summary>
    Private Sub SetProgressBarMsg(ByVal Msg As String, ByVal ProgressBarCurrentValue As Integer, ByVal MaxValue As Decimal)
        Try
            If _ProgressBar Is Nothing Then
                _ProgressBar = Me.SBOApplication.StatusBar.CreateProgressBar(Msg, CInt(MaxValue), False)
            End If
            _ProgressBar.Text = Msg
            _ProgressBar.Value = ProgressBarCurrentValue
            System.Windows.Forms.Application.DoEvents()
        Catch
        End Try
    End Sub

    ''' <summary>Handler of VersionController.OnCloseProgressBar.</summary>
    Private Sub CloseProgressBar()
        Try
            If _ProgressBar IsNot Nothing Then _ProgressBar.Stop()
        Catch
        End Try
        _ProgressBar = Nothing
    End Sub

End Class
End Namespace
