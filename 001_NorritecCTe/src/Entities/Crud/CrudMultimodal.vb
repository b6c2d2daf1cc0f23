' Validates the multimodal-information rows of an SAP Business One DBDataSource that the
' constructor passes to CrudUserTable. Validate reads those rows through the inherited DBUSer and
' throws an Exception at the first blank field, leaving the caller to catch and show it.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudMultimodal
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Requires at least one row, then checks COTM, indNegociavel, DocEntry and ObjType on each
    ''' row, stopping at the first value that is empty after Trim. indNegociavel only has to be
    ''' non-blank, so any value passes. Because the loop counts from zero, a blank COTM on the first
    ''' of two rows is reported as 'linha 1'.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Informações do Multimodal'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim COTM As String = DBUSer.GetValue("U_COTM", i).Trim
            If String.IsNullOrEmpty(COTM) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Nº COTM' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Nº COTM' deve ser preenchido.")

            Dim indNegociavel As String = DBUSer.GetValue("U_indNegociavel", i).Trim
            If String.IsNullOrEmpty(indNegociavel) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Indicador Negociável' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Indicador Negociável' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Informações do Multimodal', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
