Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Namespace Helpers
	''' <summary>
	''' Keeps an HMAC-SHA1 of a reference file, taken at construction, so later files can be
	''' compared against it under the same key.
	''' </summary>
	Public Class FileCheckHelper
		Private _FilePath As String
		Private _Key As String
		Private _Checksum As Byte()

		Public Sub New(ByVal FilePath As String, ByVal Key As String)
			_FilePath = FilePath
			_Key = Key
			_Checksum = Me.GetChecksum(FilePath, Key)
		End Sub

		Public Function GetChecksum() As Byte()
			Return _Checksum
		End Function

		''' <summary>
		''' The key is encoded as ASCII, and a missing file throws before the stream opens.
		''' </summary>
		Private Function GetChecksum(ByVal FilePath As String, ByVal Key As String) As Byte()
			If Not My.Computer.FileSystem.FileExists(FilePath) Then Throw New Exception(String.Format("Arquivo [{0}] não encontrado.", FilePath))
			Dim keyByte() As Byte = System.Text.Encoding.ASCII.GetBytes(Key)
			Dim MySHA1 As New HMACSHA1(keyByte, True)
			Dim fl As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
			Dim hash() As Byte = MySHA1.ComputeHash(fl)
			fl.Close()
			Return hash
		End Function

		''' <summary>
		''' Returns uppercase hex with the separators removed; for example, bytes 0A FF give "0AFF".
		''' </summary>
		Public Function GetHash() As String
			Return BitConverter.ToString(_Checksum).Replace("-", "")
		End Function

		''' <summary>
		''' Returns True only when the other file's HMAC under the stored key equals the reference
		''' byte for byte.
		''' </summary>
		Public Function IsValid(ByVal CompareFilePath As String) As Boolean
			Dim hash() As Byte = Me.GetChecksum(CompareFilePath, _Key)
			Return hash.SequenceEqual(_Checksum)
		End Function
	End Class
End Namespace
