' Guards the CC-e CT-e correction event records held in the inherited DBUSer data source. Validate
' checks each row's environment, access key, event sequence, invoice entry and invoice type. It
' then calls ValidateCCeStatus with the row's Code, which queries the database and throws if the
' event already has a transmission return. Remove runs the same status check on the first row
' before deferring to the base removal, so both paths refuse an event that already has a return.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudEvCCeCTe
	Inherits CrudUserTable

	Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
		MyBase.New(DBUSer, FieldsMap, SBOcompany)
	End Sub

	Public Sub Validate()

		' An empty source is rejected before any field or database check runs.
		If Me.DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'CC-e CT-e'.")

		For index As Integer = 0 To Me.DBUSer.Size - 1

			Dim tpAmb As String = Me.DBUSer.GetValue("U_tpAmb", index).Trim
			If String.IsNullOrEmpty(tpAmb) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Ambiente' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Ambiente' deve ser preenchido.")
				End If
			End If

			Dim chCTe As String = Me.DBUSer.GetValue("U_chCTe", index).Trim
			If String.IsNullOrEmpty(chCTe) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Chave Acesso CT-e' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Chave Acesso CT-e' deve ser preenchido.")
				End If
			End If

			'Buscar o sequencia do evento de carta de correcao de CT-e
			Dim nSeqEvento As String = Me.DBUSer.GetValue("U_nSeqEvento", index).Trim
			If String.IsNullOrEmpty(nSeqEvento) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Nº sequencial evento' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Nº sequencial evento' deve ser preenchido.")
				End If
			End If

			Dim DocEntryNF As String = Me.DBUSer.GetValue("U_DocEntry", index).Trim
			If String.IsNullOrEmpty(DocEntryNF) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Numerador NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Numerador NF' deve ser preenchido.")
				End If
			End If

			Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", index).Trim
			If String.IsNullOrEmpty(ObjType) Then
				If Me.DBUSer.Size > 1 Then
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Tipo NF' na linha {index + 1} deve ser preenchido.")
				Else
					Throw New Exception($"Campo do cadastro de 'CC-e CT-e', 'Tipo NF' deve ser preenchido.")
				End If
			End If

			' The status query comes last in each iteration, so a row with a missing field fails
			' on that field before any query is sent. Code itself is not tested for emptiness.
			Dim CodeCCeCTe As String = Me.DBUSer.GetValue("Code", index).Trim
			ValidateCCeStatus(CodeCCeCTe, SBOCompany)

		Next

	End Sub

	''' <summary>
	''' The method is Shared, so it needs no instance. It builds its own recordset from the company
	''' connection it is given.
	''' </summary>
	Public Shared Sub ValidateCCeStatus(ByVal CodeCCeCTe As String, ByRef SBOcompany As SAPbobsCOM.Company)

		'Valida se o registro foi autorizado na SEFAZ, se sim, não poderá ser editado nem removido
		Dim SafeCode As String = If(CodeCCeCTe, "").Replace("'", "''")
		' GetQuery returns the text stored under this key, and String.Format fills its {0}
		' placeholder with the escaped code.
		Dim QueryRetorno As String = String.Format(Controllers.QueryController.GetQuery("CrudEvCCeCTe.ValidaStatusCCE.R"), SafeCode)

		Dim RsQueryRet As Recordset = SBOcompany.GetBusinessObject(BoObjectTypes.BoRecordset)
		Try
		RsQueryRet.DoQuery(QueryRetorno)
		' When the query returns no row, there is no stored event for this code, so nothing is
		' blocked.
		If Not RsQueryRet.EoF Then

			'Retorno da transmissão do evento
			Dim CodeRetEveCte As String = CStr(RsQueryRet.Fields.Item("U_CodeRetEveCte").Value)

			' Any non-empty return code counts as authorized. Its actual value is not inspected.
			If Not String.IsNullOrEmpty(CodeRetEveCte) Then
				Throw New Exception("Evento já autorizado. Edição não permitida.")
			End If

		End If
		Finally
			' The Finally block releases the COM recordset both after a normal pass and when the
			' authorization exception is thrown.
			Helpers.ComObjectHelper.Release(RsQueryRet)
		End Try

	End Sub

	Public Overloads Sub Remove()
		' The code of the first row is checked, and the base Remove is reached only if
		' ValidateCCeStatus did not throw.
		Dim CodeCCeCTe As String = Me.DBUSer.GetValue("Code", 0).Trim
		ValidateCCeStatus(CodeCCeCTe, SBOCompany)
		MyBase.Remove()
	End Sub

End Class
End Namespace
