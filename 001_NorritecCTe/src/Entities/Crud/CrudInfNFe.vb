' Validates the rows of a form data source that lists linked NF-e records, requiring an access
' key, a document entry and an object type in each row. An empty source or the first missing field
' throws. The rows are read but not changed.
Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudInfNFe
    Inherits CrudUserTable

    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception($"Nenhum registro informado para 'Informações de NF-e's'.")
        End If


        ' Checks run row by row. Within a row the key comes first, then the document entry, then
        ' the object type, and the loop ends at the first exception.
        For row As Integer = 0 To DBUSer.Size - 1
            Dim chave As String = DBUSer.GetValue("U_chave", row).Trim
            If String.IsNullOrEmpty(chave) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Chave de acesso da NF-e' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Chave de acesso da NF-e' deve ser preenchido.")
                End If
            End If
            Dim DocNum As String = DBUSer.GetValue("U_DocEntry", row).Trim
            If String.IsNullOrEmpty(DocNum) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Numerador NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim ObjType As String = DBUSer.GetValue("U_ObjType", row).Trim
            If String.IsNullOrEmpty(ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Tipo NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de NF-e's', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
