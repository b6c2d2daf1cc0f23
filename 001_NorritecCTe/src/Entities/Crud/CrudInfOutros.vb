' Checks the rows of the 'Outros documentos' user-table data source before they are accepted, and
' fails fast with a Portuguese message at the first missing value. The constructor only hands the
' data source, field map and company connection to CrudUserTable. Validate then reads the
' inherited DBUSer row by row; it returns nothing and reports failure only by throwing.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudInfOutros
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Rows are visited in index order, and the fields of each row in a fixed order, so the first
    ''' blank value found decides the one error raised. Values are trimmed first, so a value of only
    ''' spaces counts as blank.
    ''' </summary>
    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Outros documentos'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim tpDoc As String = DBUSer.GetValue("U_tpDoc", i).Trim
                If String.IsNullOrEmpty(tpDoc) Then
                    ' The row number is 1-based and appears only when there are several rows; for
                    ' example, a blank type on index 2 of three rows reports 'linha 3'.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Outros documentos', 'Tipo de documento originário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Outros documentos', 'Tipo de documento originário' deve ser preenchido.")
                    End If
                Else
                    ' Only type code 99 makes the description mandatory; any other non-blank code
                    ' skips this check.
                    If tpDoc = "99" Then
                        Dim descOutros As String = DBUSer.GetValue("U_descOutros", i).Trim
                        If String.IsNullOrEmpty(descOutros) Then
                            If (DBUSer.Size > 1) Then
                                Throw New Exception($"Campo do cadastro de 'Outros documentos', 'Descrição quando 99-Outros' na linha {i + 1} deve ser preenchido.")
                            Else
                                Throw New Exception("Campo do cadastro de 'Outros documentos', 'Descrição quando 99-Outros' deve ser preenchido.")
                            End If
                        End If
                    End If
                End If

                Dim docEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(docEntry) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Outros documentos', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Outros documentos', 'Numerador NF' deve ser preenchido.")
                    End If
                End If

                Dim objType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(objType) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Outros documentos', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Outros documentos', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next i
        End If

    End Sub

End Class
End Namespace
