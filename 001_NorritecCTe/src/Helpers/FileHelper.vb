Imports Norritec.CTe.Models
Namespace Helpers
	Public Class FileHelper
		Private Sub New()
		End Sub
		''' <summary>
		''' Returns the single file whose name matches the wildcard pattern in the folder, searching
		''' subfolders only when SearchTopLevelOnly is False. Zero matches and more than one match
		''' both throw, so callers must pass a pattern specific enough to hit exactly one file.
		''' </summary>
		Public Shared Function GetFileInfo(strSearch As String, pathSearch As String, Optional SearchTopLevelOnly As Boolean = True) As IO.FileInfo

			Try
				If String.IsNullOrEmpty(strSearch) Then Throw New Exception("Meio de pesquisa deve ser informado.")
				If Not My.Computer.FileSystem.DirectoryExists(pathSearch) Then Throw New Exception(String.Format("Diretório '{0}' não existe.", pathSearch))
				Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(pathSearch, IIf(SearchTopLevelOnly, FileIO.SearchOption.SearchTopLevelOnly, FileIO.SearchOption.SearchAllSubDirectories), strSearch)

				If files.Count = 0 Then Throw New Exception("Arquivo não encontrado.")
				If files.Count = 1 Then Return My.Computer.FileSystem.GetFileInfo(files(0))
				If files.Count > 1 Then Throw New Exception("Sua pesquisa retornou mais de um resultado.")

			Catch ex As Exception
				Throw ex
			End Try

		End Function
	End Class
End Namespace
