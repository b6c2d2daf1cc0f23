' Validates the NF-e rows linked to containers, read from an SAP Business One DBDataSource given
' to CrudUserTable by the constructor. Validate throws on the first blank field.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudNFes
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Rejects an empty data source, then requires chCte, DocEntry and ObjType on every row. The
    ''' access key is only tested for being non-blank after Trim; its length and content are not
    ''' examined. The line number appears in the message only when Size exceeds 1.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'NF-e's Contêineres'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim chCte As String = DBUSer.GetValue("U_chCte", i).Trim
            If String.IsNullOrEmpty(chCte) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Chave de acesso da NF-e' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Chave de acesso da NF-e' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF-e's Contêineres', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
