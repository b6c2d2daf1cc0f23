' Converts objects to and from XML text with XmlSerializer, throwing any failure back to the
' caller.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Helpers
Public Class XmlHelper
    Private Sub New()
        ' Padrão para impedir instanciação
    End Sub

    Public Shared Function Serialize(ByRef o As Object, ByVal e As Encoding) As String
        Dim ms As MemoryStream = Nothing
        Try
            ms = New MemoryStream()
            ' Bytes are written in the given encoding and decoded with that same encoding, so the
            ' returned string matches what was written.
            Dim textWriter As New XmlTextWriter(ms, e)

            ' Define um objeto para serialização
            Dim ser As New XmlSerializer(o.GetType())
            ser.Serialize(textWriter, o)

            ' Extrai o resutado da serialização
            ms = textWriter.BaseStream

            Return e.GetString(ms.ToArray)
        Catch ex As Exception
            Throw ex
        Finally
            If Not ms Is Nothing Then
                ms.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Reads a string produced for the given type, for example by Serialize, and returns it as
    ''' Object; the caller casts it to that type.
    ''' </summary>
    Public Shared Function Deserialize(ByRef type As Type, xml As String) As Object
        Try
            ' Define um objeto para realizar a desserialização
            Dim ser As XmlSerializer = New XmlSerializer(type)

            Dim sr As StringReader = New StringReader(xml)

            ' Realiza a desserialização
            Return ser.Deserialize(sr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
