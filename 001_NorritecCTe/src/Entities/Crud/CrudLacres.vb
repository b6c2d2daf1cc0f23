' Checks the 'Lacres dos Contêineres' user-table data source, requiring at least one row and, on
' each row, a seal number, a document entry and a document type. The constructor hands the data
' source, field map and company connection to CrudUserTable. Validate reads the inherited DBUSer
' and throws a Portuguese message at the first blank value.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudLacres
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Lacres dos Contêineres'.")
        Else
            ' Rows are checked from index 0 upward, and each value is trimmed before testing, so a
            ' seal of only spaces fails as if it were empty.
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim nLacre As String = DBUSer.GetValue("U_nLacre", i).Trim
                If String.IsNullOrEmpty(nLacre) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres dos Contêineres', 'Lacre' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres dos Contêineres', 'Lacre' deve ser preenchido.")
                    End If
                End If

                ' The document entry and document type checks run after the seal, so a row missing
                ' all three reports the seal first.
                Dim docEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(docEntry) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres dos Contêineres', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres dos Contêineres', 'Numerador NF' deve ser preenchido.")
                    End If
                End If

                Dim objType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(objType) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres dos Contêineres', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres dos Contêineres', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next i
        End If
    End Sub

End Class
End Namespace
