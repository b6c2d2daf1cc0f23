' Validates the expedidor rows held in the inherited DBUSer data source. Each row must have
' exactly one of CNPJ or CPF, then a name and a full address: street, number, district, IBGE
' municipality code and name, and UF. The invoice entry and type are also required. The
' constructor only forwards its arguments to CrudUserTable. Validate throws at the first failure
' and names the row only when several exist.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudExped
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()

		'Expedidor da Carga
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Expedidor da Carga'.")

		' Rows are walked from index 0. Within a row the checks run top to bottom, and the first
		' one to fail throws, so later fields and rows go unchecked.
		For index As Integer = 0 To Me.DBUSer.Size - 1

			' Both IDs are read up front because the two checks that follow each test the pair.
			Dim CNPJ As String = Me.DBUSer.GetValue("U_CNPJ", index).Trim
			Dim CPF As String = Me.DBUSer.GetValue("U_CPF", index).Trim

			' Neither identifier being filled fails here. For example, a blank CNPJ and a CPF of
			' only spaces both trim to empty, so the row throws.
			If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then
				' The line number is index + 1 and appears only when Size is above 1.
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'CNPJ ou CPF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'CNPJ ou CPF' deve ser preenchido.")
				End If
			End If

			' Both identifiers being filled fails here, so a row that gets past these two checks
			' carries exactly one of them.
			If Not String.IsNullOrEmpty(CNPJ) And Not String.IsNullOrEmpty(CPF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {index + 1} do expedidor.")
				Else
					Throw New Exception($"Preencher somente 'CPF ou CNPJ' do expedidor.")
				End If
			End If

			Dim xNome As String = Me.DBUSer.GetValue("U_xNome", index).Trim
			If String.IsNullOrEmpty(xNome) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Razão Social ou Nome' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Razão Social ou Nome' deve ser preenchido.")
				End If
			End If

			Dim Logradouro As String = Me.DBUSer.GetValue("U_xLgr", index).Trim
			If String.IsNullOrEmpty(Logradouro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Logradouro' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Logradouro' deve ser preenchido.")
				End If
			End If

			Dim nro As String = Me.DBUSer.GetValue("U_nro", index).Trim
			If String.IsNullOrEmpty(nro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Número' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Número' deve ser preenchido.")
				End If
			End If

			Dim Bairro As String = Me.DBUSer.GetValue("U_xBairro", index).Trim
			If String.IsNullOrEmpty(Bairro) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Bairro' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Bairro' deve ser preenchido.")
				End If
			End If

			' Only presence is tested here. The code is not compared with the municipality name or
			' the UF.
			Dim Municipio As String = Me.DBUSer.GetValue("U_cMun", index).Trim
			If String.IsNullOrEmpty(Municipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Município (IBGE)' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Município (IBGE)' deve ser preenchido.")
				End If
			End If

			Dim NomeMunicipio As String = Me.DBUSer.GetValue("U_xMun", index).Trim
			If String.IsNullOrEmpty(NomeMunicipio) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Nome do município' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Nome do município' deve ser preenchido.")
				End If
			End If

			Dim UF As String = Me.DBUSer.GetValue("U_UF", index).Trim
			If String.IsNullOrEmpty(UF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'UF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'UF' deve ser preenchido.")
				End If
			End If

			' The invoice fields are checked last, so gaps in the address are reported before
			' them.
			Dim DocEntryNF As String = Me.DBUSer.GetValue("U_DocEntry", index).Trim
			If String.IsNullOrEmpty(DocEntryNF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Numerador NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Numerador NF' deve ser preenchido.")
				End If
			End If

			Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", index).Trim
			If String.IsNullOrEmpty(ObjType) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do expedidor 'Tipo NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do expedidor 'Tipo NF' deve ser preenchido.")
				End If
			End If

		Next
	End Sub
End Class
End Namespace
