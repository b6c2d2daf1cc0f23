' Fills one EditText on a parent SAP Business One form with a digital certificate serial number.
' The user picks the certificate either from the Windows certificate store or from a list of
' registered certificates shown in a ZoomHelper. Show asks which source to use. The Windows path
' writes the value at once, while the list path opens the zoom and writes the value later, in the
' SelectedItem handler. Both paths write the value, and relabel the optional update button
' "Atualizar", only when it differs from the current one.
Imports Norritec.Utils

Namespace Helpers
    Public Class CDHelper

        Private _Parent As SAPbouiCOM.Form
        Private _TargetUID As String
        Private _UpdateButtonUID As String
        ''' <summary>
        ''' WithEvents means each ZoomHelper assigned in ShowDBList raises its SelectedItem into
        ''' _Zoom_SelectedItem.
        ''' </summary>
        Private WithEvents _Zoom As ZoomHelper

        Public Sub New(Parent As SAPbouiCOM.Form, TargetUID As String, Optional UpdateButtonUID As String = Nothing)
            _Parent = Parent
            _TargetUID = TargetUID
            _UpdateButtonUID = UpdateButtonUID
        End Sub

        Public Sub Show()
            Dim Msg As String
            Dim ModalResult As Integer
            Msg = "Deseja pesquisar os certificados no Windows ou no cadastro de certificados?"
            ' Button 1 is Windows and 2 is the registered list; Cancel or any other result does
            ' nothing.
            ModalResult = SBOApplication.MessageBox(Msg, "3", "Windows", "Cadastro", "Cancelar")
            If (ModalResult = 1) Then
                ShowWindowsList()
            ElseIf (ModalResult = 2) Then
                ShowDBList()
            End If
        End Sub

        Private Sub ShowWindowsList()
            Controllers.UIController.ThrowExceptionCaseClientTypeBeBrowser()
            Dim CD As Security.Cryptography.X509Certificates.X509Certificate2
            Dim EditText As SAPbouiCOM.EditText
            Dim Button As SAPbouiCOM.Button
            CD = Controllers.CDController.GetCertificateByWindows()
            EditText = _Parent.Items.Item(_TargetUID).Specific
            If Not EditText.Value = CD.SerialNumber Then
                EditText.Value = CD.SerialNumber
                If Not String.IsNullOrEmpty(_UpdateButtonUID) Then
                    Button = _Parent.Items.Item(_UpdateButtonUID).Specific
                    Button.Caption = "Atualizar"
                End If
            End If
        End Sub

        Private Sub ShowDBList()
            Dim DT As DataTable
            DT = Controllers.CDController.GetCertificates(SBOApplication.Company.UserName, SBOApplication.Company.InstallationId)
            _Zoom = New ZoomHelper
            _Zoom.Title = String.Format("Certificados digitais autorizados para o usuário '{0}' na instalação '{1}'.", SBOApplication.Company.UserName, SBOApplication.Company.InstallationId)
            _Zoom.Width = 800
            ' The chosen value arrives later through _Zoom_SelectedItem, not as a return value.
            _Zoom.Show(DT, 0)
        End Sub

        Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _Zoom.SelectedItem
            Dim EditText As SAPbouiCOM.EditText
            Dim Button As SAPbouiCOM.Button
            EditText = _Parent.Items.Item(_TargetUID).Specific
            If Not EditText.Value = SelectedItem Then
                EditText.Value = SelectedItem
                If Not String.IsNullOrEmpty(_UpdateButtonUID) Then
                    Button = _Parent.Items.Item(_UpdateButtonUID).Specific
                    Button.Caption = "Atualizar"
                End If
                ' The zoom closes only when the value changed, so picking the value already in the
                ' field leaves it open.
                _Zoom.SBOForm.Close()
            End If
        End Sub
    End Class
End Namespace
