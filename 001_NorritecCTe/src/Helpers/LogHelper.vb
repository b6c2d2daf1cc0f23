Imports System.IO
Imports System.Text

Namespace Helpers
	Public Class LogHelper
		Private Sub New()
		End Sub
		''' <summary>
		''' Appends one line, prefixed with the date and time, to EventLog.txt in the application
		''' folder, creating the file first if needed. Every error is swallowed, so logging never
		''' breaks the caller.
		''' </summary>
		Public Shared Sub Write(log As String)
			Try
				Dim logFile As String = String.Format("{0}\EventLog.txt", My.Application.Info.DirectoryPath)

				'verificar se o arquivo de log existe	
				If Not My.Computer.FileSystem.FileExists(logFile) Then
					My.Computer.FileSystem.WriteAllText(logFile, String.Empty, False)
				End If


				Dim tw As TextWriter = File.AppendText(logFile)
				Dim content As String = Now.ToString("dd/MM/yyyy HH:mm:ss: ") & log
				tw.WriteLine(content)

				tw.Close()
			Catch

			End Try
		End Sub
		''' <summary>
		''' Writes a block to the same file: two blank lines, the timestamp and title, the exception
		''' message and, when present, the full text of the inner exception. Errors are swallowed
		''' here too.
		''' </summary>
		Public Shared Sub Write(Titulo As String, ByRef ex As Exception)
			Try
				Dim path As String = String.Format("{0}\EventLog.txt", My.Application.Info.DirectoryPath)

				Dim data As String = vbCrLf & vbCrLf & Now.ToString("dd/MM/yyyy HH:mm:ss") & " - " & Titulo
				data += vbCrLf
				data += "Exception:"
				data += vbCrLf
				data += ex.Message

				If ex.InnerException IsNot Nothing Then
					data += vbCrLf
					data += "InnerException:"
					data += vbCrLf
					data += ex.InnerException.ToString()
				End If

				My.Computer.FileSystem.WriteAllText(path, data, True, Encoding.Default)
			Catch

			End Try
		End Sub
	End Class
End Namespace
