Imports MessagingToolkit.QRCode.Codec
Imports System.IO
Imports System.Drawing

Namespace Helpers
	Public Class QRCodeHelper
		Public Sub New()
		End Sub
		''' <summary>
		''' Returns the QR code for the text as JPEG bytes, or Nothing when the text is empty. The
		''' bitmap is disposed after it is saved.
		''' </summary>
		Public Shared Function GetBitmap(ByVal Content As String) As Byte()
			If String.IsNullOrEmpty(Content) Then Return Nothing
			Dim encoder As New QRCodeEncoder()
			Using bmp As Bitmap = encoder.Encode(Content)
				Return GetBytes(bmp)
			End Using
		End Function

		Private Shared Function GetBytes(ByVal value As Bitmap) As Byte()
			Using stream As New MemoryStream()
				value.Save(stream, Imaging.ImageFormat.Jpeg)
				Return stream.ToArray()
			End Using

		End Function
	End Class
End Namespace
