' Validates the pass-through point rows held in an SAP Business One DBDataSource that the
' constructor forwards to CrudUserTable. Validate reads them through DBUSer and throws on the
' first blank value.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudPass
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Rejects an empty data source, then requires xPass, DocEntry and ObjType on each row in that
    ''' order. The first blank value stops validation with an exception. With one row the message
    ''' carries no line number; with three rows, a blank xPass on the last reads 'linha 3'.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim xPass As String = DBUSer.GetValue("U_xPass", i).Trim
            If String.IsNullOrEmpty(xPass) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
