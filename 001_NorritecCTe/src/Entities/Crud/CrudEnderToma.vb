' Validates the tomador address rows held in the inherited DBUSer data source. Every row must have
' street, number, district, IBGE municipality code, municipality name and UF. The constructor
' simply passes its arguments to CrudUserTable. No invoice entry or type is required here, only
' the address fields.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudEnderToma
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()

		' Zero rows counts as an error rather than as a trivially valid address list.
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Endereço do tomador'.")

		' Each value is trimmed and the fields are tested in the listed order. The first empty one
		' throws and ends validation for all remaining rows.
		For index As Integer = 0 To Me.DBUSer.Size - 1

			Dim Logradouro As String = Me.DBUSer.GetValue("U_xLgr", index).Trim
			If String.IsNullOrEmpty(Logradouro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'Logradouro' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'Logradouro' deve ser preenchido.")
				End If
			End If

			Dim nro As String = Me.DBUSer.GetValue("U_nro", index).Trim
			If String.IsNullOrEmpty(nro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'Número' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'Número' deve ser preenchido.")
				End If
			End If

			Dim Bairro As String = Me.DBUSer.GetValue("U_xBairro", index).Trim
			If String.IsNullOrEmpty(Bairro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'Bairro' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'Bairro' deve ser preenchido.")
				End If
			End If

			' Only the presence of the municipality code is checked. Its format and whether it
			' matches the name in U_xMun are not.
			Dim Municipio As String = Me.DBUSer.GetValue("U_cMun", index).Trim
			If String.IsNullOrEmpty(Municipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'Município (IBGE)' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'Município (IBGE)' deve ser preenchido.")
				End If
			End If

			Dim NomeMunicipio As String = Me.DBUSer.GetValue("U_xMun", index).Trim
			If String.IsNullOrEmpty(NomeMunicipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'Nome do município' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'Nome do município' deve ser preenchido.")
				End If
			End If

			Dim UF As String = Me.DBUSer.GetValue("U_UF", index).Trim
			If String.IsNullOrEmpty(UF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do endereço do tomador 'UF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do endereço do tomador 'UF' deve ser preenchido.")
				End If
			End If

		Next

	End Sub

End Class
End Namespace
