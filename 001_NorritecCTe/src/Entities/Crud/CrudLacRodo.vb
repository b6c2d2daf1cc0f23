' Checks the 'Lacres modal rodoviário' user-table data source, requiring at least one row and, on
' each row, a seal number, a document entry and a document type. The constructor forwards the data
' source, field map and company connection to CrudUserTable. Validate throws a Portuguese message
' at the first value that is blank after trimming.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudLacRodo
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Lacres modal rodoviário'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim nLacre As String = DBUSer.GetValue("U_nLacre", i).Trim
                If String.IsNullOrEmpty(nLacre) Then
                    ' Row numbers appear only when there is more than one row and are index plus
                    ' one, so a blank seal on index 0 of three rows reads 'linha 1'.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres modal rodoviário', 'Número do Lacre' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres modal rodoviário', 'Número do Lacre' deve ser preenchido.")
                    End If
                End If

                ' Document entry and type follow the seal number, so a row missing all three
                ' reports only the seal.
                Dim docEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(docEntry) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres modal rodoviário', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres modal rodoviário', 'Numerador NF' deve ser preenchido.")
                    End If
                End If

                Dim objType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(objType) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres modal rodoviário', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres modal rodoviário', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next i
        End If
    End Sub

End Class
End Namespace
