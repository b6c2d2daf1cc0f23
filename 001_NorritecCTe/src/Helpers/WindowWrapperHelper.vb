Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Helpers

''' <summary>
''' Wraps a raw window handle so it can be passed as the owner of a Windows Forms dialog.
''' </summary>
Public Class WindowWrapperHelper
    Implements IWin32Window

    Private _hwnd As IntPtr
    ''' <summary>
    ''' Captures whichever window is in front when the object is built, so create it just before
    ''' showing the dialog.
    ''' </summary>
    Public Sub New()
        ' Armazena o handle da janela ativa
        Try
            _hwnd = GetForegroundWindow
        Catch ex As TypeLoadException
            ' No user32 here (e.g. under Mono): the handle stays zero and the dialog opens without an owner.
        End Try
    End Sub

    Public Sub New(ByVal hwnd As IntPtr)
        ' Armazena o handle da janela passada no construtor
        _hwnd = hwnd
    End Sub


    Public ReadOnly Property Handle() As IntPtr Implements IWin32Window.Handle
        Get
            ' Retorna o handle da janela
            Return _hwnd
        End Get
    End Property

    <DllImport("user32.dll")>
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function
End Class
End Namespace
