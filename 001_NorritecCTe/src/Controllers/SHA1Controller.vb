Imports System.Security.Cryptography
Imports System.Text

Namespace Controllers
    Public Class SHA1Controller

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The hash that the CT-e delivery-failure event (evIECTe) asks for in hashTentativaEntrega:
        ''' SHA-1 of the access key followed by the Base64 image of the attempt, returned as Base64
        ''' text (20 bytes, 28 characters). The callers pass an empty image.
        ''' </summary>
        Public Shared Function GetSHA1(chCTe As String, imageBase64 As String) As String
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(String.Concat(chCTe, imageBase64))
            Using sha As SHA1 = SHA1.Create()
                Return Convert.ToBase64String(sha.ComputeHash(bytes))
            End Using
        End Function

    End Class
End Namespace
