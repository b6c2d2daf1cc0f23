' Replacement for MessagingToolkit.QRCode (not served): QRCodeEncoder hands on to QRCoder.
Imports System.Drawing

Namespace MessagingToolkit.QRCode.Codec

    Public Class QRCodeEncoder

        ''' <summary>Pixels per module of the picture.</summary>
        Public Property QRCodeScale As Integer = 4

        ''' <summary>The QR code of the text as a bitmap (error correction level M).</summary>
        Public Function Encode(content As String) As Bitmap
            Using generator As New QRCoder.QRCodeGenerator()
                Using data = generator.CreateQrCode(content, QRCoder.QRCodeGenerator.ECCLevel.M)
                    Using code As New QRCoder.QRCode(data)
                        Return code.GetGraphic(QRCodeScale)
                    End Using
                End Using
            End Using
        End Function

    End Class

End Namespace
