' Validates the 'Ferrovias envolvidas' rows in the inherited DBUSer data source. Every row needs a
' CNPJ, name, street, IBGE municipality code and name, CEP, UF, invoice entry and invoice type.
' Unlike the expedidor and issuer checks, there is no CPF alternative and no street number or
' district is required, while CEP is. The constructor only passes its arguments to CrudUserTable,
' and Validate throws on the first missing field it meets.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudFerroEnv
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()

		' Zero rows is an error, so the loop below always runs at least once.
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Ferrovias envolvidas'.")

		' Fields are tested in the order below and rows from index 0. One exception stops the
		' whole validation, so only a single message is ever produced per call.
		For index As Integer = 0 To Me.DBUSer.Size - 1

			' CNPJ is required on its own, with no CPF alternative. Only its non-emptiness after
			' Trim is checked, not its digits.
			Dim CNPJFerrov As String = Me.DBUSer.GetValue("U_CNPJ", index).Trim
			If String.IsNullOrEmpty(CNPJFerrov) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Número do CNPJ' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Número do CNPJ' deve ser preenchido.")
				End If
			End If

			Dim xNome As String = Me.DBUSer.GetValue("U_xNome", index).Trim
			If String.IsNullOrEmpty(xNome) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Razão Social ou Nome' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Razão Social ou Nome' deve ser preenchido.")
				End If
			End If

			Dim Logradouro As String = Me.DBUSer.GetValue("U_xLgr", index).Trim
			If String.IsNullOrEmpty(Logradouro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Logradouro' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Logradouro' deve ser preenchido.")
				End If
			End If

			Dim Municipio As String = Me.DBUSer.GetValue("U_cMun", index).Trim
			If String.IsNullOrEmpty(Municipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Município (IBGE)' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Município (IBGE)' deve ser preenchido.")
				End If
			End If

			Dim NomeMunicipio As String = Me.DBUSer.GetValue("U_xMun", index).Trim
			If String.IsNullOrEmpty(NomeMunicipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Nome do município' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Nome do município' deve ser preenchido.")
				End If
			End If

			' CEP is mandatory for this table. Like the other fields, only non-emptiness after
			' Trim is tested, not its format.
			Dim CEP As String = Me.DBUSer.GetValue("U_CEP", index).Trim
			If String.IsNullOrEmpty(CEP) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'CEP' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'CEP' deve ser preenchido.")
				End If
			End If

			Dim UF As String = Me.DBUSer.GetValue("U_UF", index).Trim
			If String.IsNullOrEmpty(UF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'UF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'UF' deve ser preenchido.")
				End If
			End If

			' The invoice entry and type come last, so they are reported only once every company
			' and address field of the row is present.
			Dim DocEntryNF As String = Me.DBUSer.GetValue("U_DocEntry", index).Trim
			If String.IsNullOrEmpty(DocEntryNF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Numerador NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Numerador NF' deve ser preenchido.")
				End If
			End If

			Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", index).Trim
			If String.IsNullOrEmpty(ObjType) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Tipo NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Ferrovias envolvidas', 'Tipo NF' deve ser preenchido.")
				End If
			End If

		Next

	End Sub

End Class
End Namespace
