Imports System.Text
Imports System.Security.Cryptography

Namespace Helpers
	Public Class PasswordHelper
		Private _Key As String

		''' <summary>
		''' Members without an explicit value number on from 0, so NFe is 1 and NFSRJ is 12; the
		''' later members jump to the values given.
		''' </summary>
		Public Enum enKeyType
			Nulo
			NFe
			SPEDFiscal
			SPEDContabil
			NFSSP
			SINTEGRA
			SPEDPISeCOFINS
			PAVVendas
			OutlookAddinNFeReader
			NFeImporter
			ConversorSFA
			FCONT
			NFSRJ
			NFSe = 20
			ZANTHUS = 25
			CTe = 40
			PAVAssistTec = 41
			ECF = 42
			NFCe= 43
			DCTF= 44
			SPEDREINF = 46
			NFSCT= 47
			Ativador = 1001
			PassBD = 1002
		End Enum

		''' <summary>
		''' Picks the key for the product type. Nulo and every type without its own case, such as
		''' NFSe or ZANTHUS, get the same key as CTe.
		''' </summary>
		Public Sub New(Optional ByVal Type As enKeyType = enKeyType.Nulo)
			Select Case Type
				Case enKeyType.NFe
					_Key = "NFe-KEY-PLACEHOLDER"
				Case enKeyType.SPEDFiscal
					_Key = "SPEDFiscal-KEY-PLACEHOLDER"
				Case enKeyType.SPEDPISeCOFINS
					_Key = "SPEDPISeCOFINS-KEY-PLACEHOLDER"
				Case enKeyType.SPEDContabil
					_Key = "SPEDContabil-KEY-PLACEHOLDER"
				Case enKeyType.FCONT
					_Key = "FCONT-KEY-PLACEHOLDER"
				Case enKeyType.NFSSP
					_Key = "NFSSP-KEY-PLACEHOLDER"
				Case enKeyType.SINTEGRA
					_Key = "SINTEGRA-KEY-PLACEHOLDER"
				Case enKeyType.ECF
					_Key = "ECF-KEY-PLACEHOLDER"
				Case enKeyType.NFCe
					_Key = "NFCe-KEY-PLACEHOLDER"
				Case enKeyType.DCTF
					_Key = "DCTF-KEY-PLACEHOLDER"
				Case enKeyType.SPEDREINF
					_Key = "SPEDREINF-KEY-PLACEHOLDER"
				Case enKeyType.PassBD
					_Key = "PassBD-KEY-PLACEHOLDER"
				Case enKeyType.NFSCT
					_Key = "NFSCT-KEY-PLACEHOLDER"
				Case enKeyType.Ativador
					_Key = "Ativador-KEY-PLACEHOLDER"
				Case enKeyType.CTe
					_Key = "CTe-KEY-PLACEHOLDER"
				Case Else
					_Key = "CTe-KEY-PLACEHOLDER"
			End Select
		End Sub
		Public Sub New(ByVal Key As String)
			_Key = Key
		End Sub
		Public Function Crypt(str As String) As String
			Return _Crypt(str, _Key)
		End Function
		Public Function DeCrypt(str As String) As String
			Return _DeCrypt(str, _Key)
		End Function
		''' <summary>
		''' Encrypts UTF-8 text with RC2, using the UTF-8 bytes of the key's first 8 characters and
		''' a fixed IV, and returns Base64. Empty or Nothing input gives an empty string.
		''' </summary>
		Private Function _Crypt(ByVal StrText As String, ByVal StrEncrKey As String) As String

			If Not String.IsNullOrEmpty(StrText) Then
				Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
				Dim arrEncrKey() As Byte = New Byte() {}
				arrEncrKey = Encoding.UTF8.GetBytes(Left(StrEncrKey, 8))
				Dim arrStrText() As Byte = System.Text.Encoding.UTF8.GetBytes(StrText)

				Dim objDESProvider As New RC2CryptoServiceProvider
				Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
				Dim CShield As CryptoStream = New CryptoStream(ms, objDESProvider.CreateEncryptor(arrEncrKey, IV), CryptoStreamMode.Write)
				CShield.Write(arrStrText, 0, arrStrText.Length)
				CShield.FlushFinalBlock()
				Return Convert.ToBase64String(ms.ToArray)

			Else
				Return String.Empty

			End If

		End Function
		''' <summary>
		''' Reverses _Crypt: decodes the Base64, decrypts with RC2 using the same key bytes and IV,
		''' then decodes the UTF-8. Input that is not valid Base64, or that was made with another
		''' key, throws.
		''' </summary>
		Private Function _DeCrypt(ByVal StrText As String, ByVal StrDecrKey As String) As String

			If Not String.IsNullOrEmpty(StrText) Then

				Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
				' The array sized here is replaced by the decoded bytes below.
				Dim inputByteArray(StrText.Length) As Byte
				Dim arrDecryptKey() As Byte = New Byte() {}

				inputByteArray = Convert.FromBase64String(StrText)
				arrDecryptKey = Encoding.UTF8.GetBytes(Left(StrDecrKey, 8))
				Dim objDESProvider As New RC2CryptoServiceProvider
				Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
				Dim CShield As CryptoStream = New CryptoStream(ms, objDESProvider.CreateDecryptor(arrDecryptKey, IV), CryptoStreamMode.Write)
				CShield.Write(inputByteArray, 0, inputByteArray.Length)
				CShield.FlushFinalBlock()
				Return Encoding.UTF8.GetString(ms.ToArray)

			Else

				Return String.Empty

			End If

		End Function

		''' <summary>
		''' Generates a password of the requested size and returns it already encrypted with this
		''' instance's key.
		''' </summary>
		Public Function CreateNewEncryptedPassword(Size As Integer) As String
			Return _Crypt(CreateNewPassword(Size), _Key)
		End Function

		''' <summary>
		''' Builds a pool of 2*Size characters, draws characters from it at random positions, and
		''' keeps the first Size of them.
		''' </summary>
		Public Function CreateNewPassword(Size As Integer) As String
			On Error Resume Next

			Dim i As Integer
			Dim Temp As String = ""
			Dim NewPassword As String = ""
			For i = 1 To Size
				' Each pass adds a digit and a lowercase letter. CInt(r*9+48) falls in 48..57
				' ("0".."9") and CInt(r*25+97) falls in 97..122 ("a".."z"); for Size 3 the pool
				' might be "3k7a0q".
				Temp = Temp & Chr(CInt(NextRandom() * 9 + 48)) & Chr(CInt(NextRandom() * 25 + 97))
			Next i
			For i = 1 To Len(Temp)
				' Positions come from Int(r*Len), so 0 can occur. Mid rejects a start of 0, On
				' Error Resume Next skips that append and Err.Clear resets the error, so the
				' result can hold fewer characters than the pool.
				NewPassword = NewPassword & Mid(Temp, Int(NextRandom() * Len(Temp)), 1)
				Err.Clear()
			Next i
			Return Trim(Mid(NewPassword, 1, Size))
		End Function

		''' <summary>
		''' Takes the top 24 bits of four random bytes and divides them by 2^24, giving a value from
		''' 0 up to but not including 1; for example, 8388608 gives 0.5.
		''' </summary>
		Private Shared Function NextRandom() As Single
			Dim buffer(3) As Byte
			Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
				rng.GetBytes(buffer)
			End Using
			Return CSng((BitConverter.ToUInt32(buffer, 0) >> 8) / 16777216.0)
		End Function
	End Class
End Namespace
