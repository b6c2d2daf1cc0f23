Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace Extensions
Public Module StringEtension
	'
	' Representa um grupo de métodos utilitários para fazer conversões com valores string.
	'
	''' <summary>
	''' Converte determinado XML em String, compactando-o. Este padrão deve ser utilizado
	''' para comprimir XMLs a sem alterar sua estrutura, tornando-o válido para utilização no meio B1i. 
	''' </summary>
	''' <param name="text">O valor String a ser compactado.</param>
	''' <returns>
	''' Um valor String compactado e codificado em Base64 em conformidade 
	''' com a SEFAZ e com o SBO.
	''' </returns>
	Public Function Zip(ByVal text As String) As String

		If String.IsNullOrEmpty(text) Then
			Return String.Empty
		End If

#Region "Método Interno Válido"
		' UTF-16 uses two bytes per character, so "<a/>" gives 8 bytes, and 8 is the number stored
		' in the prefix.
		Dim xmlBytes As Byte() = Encoding.Unicode.GetBytes(text)

		Dim outputStream As MemoryStream = New MemoryStream()

		' leaveOpen is True so outputStream can still be read after disposal, which flushes the
		' gzip trailer.
		Using zipStream As GZipStream = New GZipStream(outputStream, CompressionMode.Compress, True)
			zipStream.Write(xmlBytes, 0, xmlBytes.Length)
		End Using

		outputStream.Position = 0
		Dim returnStream As MemoryStream = New MemoryStream()

		Dim compressBytes As Byte() = New Byte(outputStream.Length - 1) {}
		outputStream.Read(compressBytes, 0, compressBytes.Length)

		' The layout is a 4-byte uncompressed length in BitConverter byte order, followed by the
		' gzip data.
		Dim append As Byte() = New Byte(compressBytes.Length + 3) {}
		Buffer.BlockCopy(compressBytes, 0, append, 4, compressBytes.Length)
		Buffer.BlockCopy(BitConverter.GetBytes(xmlBytes.Length), 0, append, 0, 4)

		Dim compressed As String = Convert.ToBase64String(append)
		Return compressed

#End Region

	End Function
	''' <summary>
	''' Encodes as UTF-8 with no length prefix, so this output has a different layout from Zip and
	''' cannot be read by UnZip.
	''' </summary>
	<System.Runtime.CompilerServices.Extension()> Public Function GZip(ByVal xmlInput As String) As String
		Dim inputBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(xmlInput)
		Using Mso As MemoryStream = New MemoryStream()
			Using Gs As GZipStream = New GZipStream(Mso, CompressionMode.Compress, True)
				Gs.Write(inputBytes, 0, inputBytes.Length)
			End Using
			Return Convert.ToBase64String(Mso.ToArray())
		End Using

	End Function

	''' <summary>
	''' Faz a conversão de um valor String que está compactado com o padrão definido pela
	''' SEFAZ e também utilizado no Banco de Dados para um xml.
	''' </summary>
	''' <param name="compressedText">A string contendo o xml em formato Base64.</param>
	''' <returns> Um xml em formato Base64 (String) representando a string compactada.
	''' </returns>
	Public Function UnZip(ByVal compressedText As String) As String

		If String.IsNullOrEmpty(compressedText) Then
			Return String.Empty
		End If

#Region "Método Interno Válido"
		Dim gZipBuffer As Byte() = Convert.FromBase64String(compressedText)
		Using compressedStream As MemoryStream = New MemoryStream()
			' The prefix sizes the output buffer, so the input must have been produced by Zip.
			Dim originalLength As Integer = BitConverter.ToInt32(gZipBuffer, 0)
			compressedStream.Write(gZipBuffer, 4, gZipBuffer.Length - 4)
			Dim xmlBytes As Byte() = New Byte(originalLength - 1) {}

			compressedStream.Position = 0

			Using zipStream As GZipStream = New GZipStream(compressedStream, CompressionMode.Decompress)
				Dim totalRead As Integer = 0
				Dim bytesRead As Integer
				Do
					bytesRead = zipStream.Read(xmlBytes, totalRead, xmlBytes.Length - totalRead)
					totalRead += bytesRead
				Loop While bytesRead > 0 AndAlso totalRead < xmlBytes.Length
			End Using
			' Decodes as UTF-16 to match Zip.
			Return Encoding.Unicode.GetString(xmlBytes, 0, xmlBytes.Length)
		End Using

#End Region

	End Function
End Module
End Namespace
