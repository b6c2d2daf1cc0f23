' Validate checks the rows in the inherited DBUSer data source and stops with an exception at the
' first row and field that fails. The constructor only forwards its arguments to CrudUserTable.
' Each row must carry U_DocEntry, U_ObjType and U_cIMP, tested in that order. Nothing is written.
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudCargaEsp
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Rows are read in index order, so an error in row 1 hides any errors in later rows. A data
    ''' source with Size 0 fails before any field is read.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Informações cargas especiais'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1
            ' Values are trimmed, so blanks count as empty. The line number in the message is
            ' 1-based and appears only when Size is greater than 1.
            Dim Valor2 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações cargas especiais', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Informações cargas especiais', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações cargas especiais', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Informações cargas especiais', 'Tipo NF' deve ser preenchido.")
                End If
            End If
            ' U_cIMP is tested last. A row missing both U_DocEntry and U_cIMP reports only the
            ' 'Numerador NF' error.
            Dim Valor1 As String = DBUSer.GetValue("U_cIMP", index).Trim
            If String.IsNullOrEmpty(Valor1) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações cargas especiais', 'Carga especial' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Informações cargas especiais', 'Carga especial' deve ser preenchido.")
                End If
            End If
        Next
    End Sub
End Class
End Namespace
