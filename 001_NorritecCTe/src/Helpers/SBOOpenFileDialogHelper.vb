' Lets the user pick one or more files, either through the browser-client file pick exposed by
' UIController or through a Windows OpenFileDialog, and then exposes the chosen paths. Set Filter,
' call ShowDialog, then read SelectedFile or SelectedFiles. The result and the selection are kept
' in instance fields that the branch methods and the dialog thread share.
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports Norritec.CTe.Controllers

Namespace Helpers
Public Class SBOOpenFileDialogHelper
    Private _DialogResult As DialogResult
    Private _SelectedFile As String
    Private _SelectedFiles As List(Of String)
    Private _Filter As String
    Private _ThreadException As Exception


    ''' <summary>
    ''' A cancelled or empty pick does not clear the selection fields, so paths from an earlier call
    ''' on the same instance stay readable.
    ''' </summary>
    Public Function ShowDialog() As DialogResult
        Try
            If UIController.IsSAPBrowserEnvironment Then
                _DialogResult = ShowDialogInBrowser()
            Else
                _DialogResult = ShowDialogInDesktop()
            End If

            Return _DialogResult
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ShowDialogInBrowser() As DialogResult
        _SelectedFile = UIController.GetFileFromBrowser
        ' Only a path that exists on disk counts as a pick; anything else returns None rather than
        ' Cancel.
        If Not String.IsNullOrEmpty(_SelectedFile) AndAlso My.Computer.FileSystem.FileExists(_SelectedFile) Then
            _SelectedFiles = New List(Of String) From {_SelectedFile}
            Return DialogResult.OK
        End If
        Return DialogResult.None
    End Function

    Private Function ShowDialogInDesktop() As DialogResult
        ' The dialog runs on its own STA thread, which OpenFileDialog requires, with pt-BR culture
        ' so its texts follow that locale. Join blocks the caller until the dialog closes, and an
        ' exception captured on that thread is thrown again here.
        Dim t As New Threading.Thread(AddressOf ShowDialogInThread)
        t.CurrentCulture = New CultureInfo("pt-BR")
        t.CurrentUICulture = New CultureInfo("pt-BR")
        t.SetApartmentState(ApartmentState.STA)
        _ThreadException = Nothing
        t.Start()
        t.Join()
        If _ThreadException IsNot Nothing Then
            Throw _ThreadException
        End If

        Return _DialogResult
    End Function

    Private Sub ShowDialogInThread()
        Try
            ' Cria uma instância da classe que encapsula o parent
            Dim modal As WindowWrapperHelper = New WindowWrapperHelper()

            Dim ofd As OpenFileDialog = New OpenFileDialog()
            ofd.Multiselect = True
            ofd.Filter = Filter
            ' The wrapper holds the window that was in the foreground when it was built, so the
            ' dialog is modal over that window.
            _DialogResult = ofd.ShowDialog(modal)

            If _DialogResult = DialogResult.OK Then
                _SelectedFiles = ofd.FileNames.ToList()
                _SelectedFile = ofd.FileName
            End If

        Catch ex As Exception
            ' An exception here is kept and thrown again on the calling thread after Join.
            _ThreadException = ex
        End Try
    End Sub

    Public ReadOnly Property SelectedFile As String
        Get
            Return _SelectedFile
        End Get
    End Property

    Public ReadOnly Property SelectedFiles As List(Of String)
        Get
            Return _SelectedFiles
        End Get
    End Property

    Public Property Filter As String
        Set(value As String)
            _Filter = value
        End Set
        Get
            Return _Filter
        End Get
    End Property
End Class
End Namespace
