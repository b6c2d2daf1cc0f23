' Checks each row of the 'Emissor documentos anteriores' data source held in the inherited DBUSer.
' A row must have exactly one of CNPJ or CPF, and then state registration, UF, name, invoice entry
' and invoice type. The constructor only forwards its data source, field map and company to
' CrudUserTable. Validate throws on the first failing check, so the caller learns of one problem
' at a time.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudEmiDocAnt
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()


		' Zero rows is rejected outright, so the loop always runs at least once.
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Emissor documentos anteriores'.")

		For index As Integer = 0 To Me.DBUSer.Size - 1

			' Both identifiers are read before either check, because each of the two tests below
			' needs the pair.
			Dim CNPJ As String = Me.DBUSer.GetValue("U_CNPJ", index).Trim
			Dim CPF As String = Me.DBUSer.GetValue("U_CPF", index).Trim

			' This check and the next together require exactly one identifier. CNPJ only or CPF
			' only passes, and none or both throws. Trim makes a value of only spaces count as
			' none.
			If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campos do 'Emissor documentos anteriores', 'CNPJ ou CPF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campos do 'Emissor documentos anteriores', 'CNPJ ou CPF' deve ser preenchido.")
				End If
			End If

			' A row that carries both a CNPJ and a CPF passes the previous check but fails here.
			If Not String.IsNullOrEmpty(CNPJ) And Not String.IsNullOrEmpty(CPF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {index + 1} do 'Emissor documentos anteriores'.")
				Else
					Throw New Exception($"Preencher somente 'CPF ou CNPJ' do 'Emissor documentos anteriores'.")
				End If
			End If

			Dim InscrEstadIE As String = Me.DBUSer.GetValue("U_IE", index).Trim
			If String.IsNullOrEmpty(InscrEstadIE) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Inscrição Estadual' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Inscrição Estadual' deve ser preenchido.")
				End If
			End If

			Dim SiglaUF As String = Me.DBUSer.GetValue("U_UF", index).Trim
			If String.IsNullOrEmpty(SiglaUF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Sigla da UF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Sigla da UF' deve ser preenchido.")
				End If
			End If

			Dim xNome As String = Me.DBUSer.GetValue("U_xNome", index).Trim
			If String.IsNullOrEmpty(xNome) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Razão Social ou Nome' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Razão Social ou Nome' deve ser preenchido.")
				End If
			End If

			' The invoice entry and type are tested last, so they are reported only after every
			' identity and address field of the row has passed.
			Dim DocEntryNF As String = Me.DBUSer.GetValue("U_DocEntry", index).Trim
			If String.IsNullOrEmpty(DocEntryNF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Numerador NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Numerador NF' deve ser preenchido.")
				End If
			End If

			Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", index).Trim
			If String.IsNullOrEmpty(ObjType) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Tipo NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'Emissor documentos anteriores', 'Tipo NF' deve ser preenchido.")
				End If
			End If

		Next

	End Sub

End Class
End Namespace
