Imports System.Threading
Imports System.Windows.Forms
Imports System.Globalization
Imports Norritec.CTe.Controllers

Namespace Helpers
	Public Class SBOFolderBrowserDialogHelper
#Region " Fields "

		Private _DialogResult As DialogResult
		Private _SelectedPath As String

#End Region

#Region " Accessors "

		Public ReadOnly Property SelectedPath() As String
			Get
				Return Me._SelectedPath
			End Get
		End Property

#End Region

#Region " Public Methods "

		''' <summary>
		''' In the SAP browser or cloud environment no dialog is shown, and the temp directory is
		''' returned with OK. Otherwise the dialog runs on a new STA thread with pt-BR culture, as
		''' FolderBrowserDialog requires an STA thread. Join blocks until the dialog closes, so the
		''' fields are set when this returns.
		''' </summary>
		Public Function ShowDialog() As DialogResult

			If UIController.IsSAPBrowserEnvironment OrElse UIController.IsSAPCloudEnvironment Then
				Me._SelectedPath = UIController.GetTempDir
				Me._DialogResult = DialogResult.OK
			Else
				Dim t As New Thread(New ThreadStart(AddressOf Me.ShowDialogInThread))
				t.CurrentCulture = New CultureInfo("pt-BR")
				t.CurrentUICulture = New CultureInfo("pt-BR")
				t.SetApartmentState(ApartmentState.STA)
				t.Start()
				t.Join()
			End If

			Return Me._DialogResult

		End Function

		''' <summary>
		''' SelectedPath is updated only on OK; on cancel it keeps any earlier value.
		''' </summary>
		Private Sub ShowDialogInThread()
			Dim window As New WindowWrapperHelper()
			Dim dialog As New FolderBrowserDialog()

			Me._DialogResult = dialog.ShowDialog(window)

			If Me._DialogResult = DialogResult.OK Then
				Me._SelectedPath = dialog.SelectedPath
			End If

		End Sub

#End Region

	End Class
End Namespace
