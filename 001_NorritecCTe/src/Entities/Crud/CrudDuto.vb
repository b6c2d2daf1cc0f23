' Checks that every row in the 'Modal Dutoviário' data source has its start date, end date,
' invoice entry and invoice type filled. The constructor only hands the data source, field map and
' company connection to CrudUserTable. Validate reads the rows through the inherited DBUSer and
' throws on the first problem it finds.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudDuto
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()

		' An empty data source is an error rather than a trivially valid one, so the loop below
		' always has at least one row.
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Modal Dutoviário'.")

		' Rows are checked from index 0 and fields in the fixed order below, so only the first
		' missing field of the first bad row is reported. Trim makes a value of only spaces count
		' as missing.
		For index As Integer = 0 To Me.DBUSer.Size - 1

			Dim DataIni As String = Me.DBUSer.GetValue("U_dIni", index).Trim
			If String.IsNullOrEmpty(DataIni) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Data Início prestação serviço' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Data Início prestação serviço' deve ser preenchido.")
				End If
			End If

			Dim DataFim As String = Me.DBUSer.GetValue("U_dFim", index).Trim
			If String.IsNullOrEmpty(DataFim) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Data Fim prestação serviço' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Data Fim prestação serviço' deve ser preenchido.")
				End If
			End If

			Dim DocEntryNF As String = Me.DBUSer.GetValue("U_DocEntry", index).Trim
			If String.IsNullOrEmpty(DocEntryNF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Numerador NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Numerador NF' deve ser preenchido.")
				End If
			End If

			Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", index).Trim
			If String.IsNullOrEmpty(ObjType) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Tipo NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Modal Dutoviário', 'Tipo NF' deve ser preenchido.")
				End If
			End If

		Next
	End Sub

End Class
End Namespace
