Imports System.Net.Mail
Imports System.Security
Imports System.Text.RegularExpressions
Imports Norritec.CTe.Models

Namespace Helpers
	Public Class EmailTriggerHelper
		Private Sub New()
		End Sub
		''' <summary>
		''' Returns True when the trimmed address contains a match for the pattern. The pattern is
		''' not anchored, so a match anywhere in the string is enough.
		''' </summary>
		Public Shared Function IsValid(email As String) As Boolean
			Dim regexPattern As String = "[\w-]+([-+.'][\w-]+)*@[\w-]+([-.]\w+)*\.\w+([-.]\w+)*"
			Dim r As New Regex(regexPattern)
			Return r.IsMatch(email.Trim())
		End Function
		''' <summary>
		''' Validates the sender, the recipients and the password before building anything, so a bad
		''' configuration fails with a message before temp files are copied or the server is
		''' contacted. It copies each attachment into the AnexoEmailTMP folder under the application
		''' directory and attaches the copy. It then adds every recipient as To and the sender as
		''' CC, and sends.
		''' </summary>
		Public Shared Sub Send(Config As ConfigCTeModel, SendList As List(Of String), Subject As String, Body As String, Optional Attachment As String = Nothing, Optional Attachment2 As String = Nothing, Optional SendHTML As Boolean = False)
			Try
				If Not IsValid(config.Email) Then Throw New Exception("Email 'De' inválido. Veja as configurações.")

				' An empty list is rejected, and one invalid address aborts the whole send rather
				' than being skipped.
				If sendList.Count > 0 Then
					For Each email As String In sendList
						If Not IsValid(email) Then Throw New Exception(String.Format("Email '{0}' inválido.", email))
					Next
				Else
					Throw New Exception("Não foi encontrado e-mails válidos para o envio.")
				End If

				If String.IsNullOrEmpty(config.SenhaEmail) Then
					Throw New Exception("Senha para o envio de e-mails é inválida. Veja as configurações.")
				End If

				Using message As New MailMessage()
				message.Subject = subject

				' For HTML bodies each CRLF becomes "<br>" so plain-text line breaks survive;
				' otherwise the body is sent as given.
				If sendHTML Then
					message.IsBodyHtml = True
					message.Body = body.Replace(vbCrLf, "<br>")
				End If

				If Not sendHTML Then
					message.IsBodyHtml = False
					message.Body = body
				End If

				' Copies of earlier attachments stay in this folder, and they are counted below to
				' choose a new name.
				Dim dirLocal As String = String.Format("{0}\AnexoEmailTMP", My.Application.Info.DirectoryPath)
				If Not My.Computer.FileSystem.DirectoryExists(dirLocal) Then
					My.Computer.FileSystem.CreateDirectory(dirLocal)
				End If

				If Not String.IsNullOrEmpty(attachment) Then
					If Not My.Computer.FileSystem.FileExists(attachment) Then Throw New Exception(String.Format("Anexo '{0}' não encontrado para o envio de e-mail.", attachment))

					Dim zFileInfo As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(attachment)
					' Counts earlier copies of the same base name. For "CTe123.xml" the pattern is
					' "CTe123*.xml"; if two such files already exist, the copy is named
					' "Envio-3-CTe123.xml", otherwise it keeps its own name.
					Dim ContaAnexo As String = Mid(zFileInfo.Name, 1, zFileInfo.Name.Length - zFileInfo.Extension.Length) & "*.xml"
					Dim sFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(dirLocal, FileIO.SearchOption.SearchTopLevelOnly, ContaAnexo)
					Dim NovoNomeAnexo1 As String
					If sFiles.Count = 0 Then
						NovoNomeAnexo1 = zFileInfo.Name
					Else
						NovoNomeAnexo1 = String.Format("Envio-{0}-{1}", sFiles.Count + 1, zFileInfo.Name)
					End If

					Dim pathTo As String = String.Format("{0}\{1}", dirLocal, NovoNomeAnexo1)
					My.Computer.FileSystem.CopyFile(attachment, pathTo, True)
					message.Attachments.Add(New Net.Mail.Attachment(pathTo))
				End If

				If Not String.IsNullOrEmpty(attachment2) Then
					If Not My.Computer.FileSystem.FileExists(attachment2) Then Throw New Exception(String.Format("Anexo '{0}' não encontrado para o envio de e-mail.", attachment2))

					Dim zFileInfo2 As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(attachment2)
					' Uses the same renaming as the first attachment, but counts earlier copies
					' with the .pdf extension.
					Dim ContaAnexo2 As String = Mid(zFileInfo2.Name, 1, zFileInfo2.Name.Length - zFileInfo2.Extension.Length) & "*.pdf"
					Dim sFiles2 As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(dirLocal, FileIO.SearchOption.SearchTopLevelOnly, ContaAnexo2)
					Dim NovoNomeAnexo2 As String
					If sFiles2.Count = 0 Then
						NovoNomeAnexo2 = zFileInfo2.Name
					Else
						NovoNomeAnexo2 = String.Format("Envio-{0}-{1}", sFiles2.Count + 1, zFileInfo2.Name)
					End If

					Dim pathTo2 As String = String.Format("{0}\{1}", dirLocal, NovoNomeAnexo2)
					My.Computer.FileSystem.CopyFile(attachment2, pathTo2, True)
					message.Attachments.Add(New Net.Mail.Attachment(pathTo2))
				End If

				' The display name comes from the issuer's RS field.
				message.From = New MailAddress(config.Email.Trim(), config.Issuer.RS.Trim())
				For Each email As String In sendList
					message.[To].Add(email)
				Next

				'cria cópia para o email de origem
				message.CC.Add(config.Email.Trim())

				' The first attempt logs in with only the part of the sender address before "@".
				' If anything in that attempt throws, a second client retries with the full
				' address as user name.
				Try
					Using smtp As New SmtpClient(config.MailHost, config.MailPort)
					' SSL is on unless the setting is exactly "N".
					smtp.EnableSsl = config.UsaSslNoEmail <> "N"
					' Multiplies the client's default timeout by 20; with the default of 100000 ms
					' this gives 2000000 ms.
					smtp.Timeout *= 20
					smtp.Credentials = New Net.NetworkCredential(config.Email.Split("@")(0).ToString(), GetSecureString(config.SenhaEmail))
					smtp.Send(message)
					End Using
				Catch
					Using smtp As New SmtpClient(config.MailHost, config.MailPort)
					smtp.EnableSsl = config.UsaSslNoEmail <> "N"
					smtp.Timeout *= 20
					smtp.Credentials = New Net.NetworkCredential(config.Email, GetSecureString(config.SenhaEmail))
					smtp.Send(message)
					End Using
				End Try
				End Using

			Catch ex As Exception
				Throw ex
			End Try
		End Sub
		''' <summary>
		''' Sends a fixed test message to one address without the checks that Send performs. Unlike
		''' Send, it logs in with config.UserEmail and the plain password, and it has no retry.
		''' </summary>
		Friend Shared Sub SendTest(ByVal config As ConfigCTeModel, email As String)
			Dim message As New Net.Mail.MailMessage()
			message.From = New Net.Mail.MailAddress(config.Email.Trim(), config.Issuer.RS.Trim())
			message.Subject = "Teste de e-mail"
			message.[To].Add(email)
			message.Body = "Esse e-mail é de envio automático, por favor não responda"
			message.IsBodyHtml = True
			Dim smtp As New System.Net.Mail.SmtpClient(config.MailHost, Int(config.MailPort))
			smtp.UseDefaultCredentials = False
			smtp.Credentials = New System.Net.NetworkCredential(config.UserEmail, config.SenhaEmail)
			smtp.EnableSsl = config.UsaSslNoEmail <> "N"
			smtp.Send(message)
		End Sub
		''' <summary>
		''' Copies the password into a SecureString one char at a time. Empty or Nothing input gives
		''' Nothing, which Send avoids by rejecting an empty password first.
		''' </summary>
		Private Shared Function GetSecureString(str As String) As SecureString
			If Not String.IsNullOrEmpty(str) Then
				Dim secureString2 As New SecureString()
				For Each c As Char In str
					secureString2.AppendChar(c)
				Next
				Return secureString2
			Else
				Return Nothing
			End If
		End Function
	End Class
End Namespace
