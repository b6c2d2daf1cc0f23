' Validates the rows of a form data source that holds handling-information records. Validate
' throws on an empty source. Otherwise it stops at the first row missing the document entry,
' object type or handling-information code, checked in that order, and it only reads the data.
Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudInfManu
    Inherits CrudUserTable

    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception($"Nenhum registro informado para 'Informações de manuseio'.")
        End If


        ' Within a row the document entry is checked before the object type and the handling code,
        ' so a row missing all three reports only 'Numerador NF'.
        For row As Integer = 0 To DBUSer.Size - 1
            Dim DocNum As String = DBUSer.GetValue("U_DocEntry", row).Trim
            If String.IsNullOrEmpty(DocNum) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Numerador NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim ObjType As String = DBUSer.GetValue("U_ObjType", row).Trim
            If String.IsNullOrEmpty(ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Tipo NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Tipo NF' deve ser preenchido.")
                End If
            End If
            Dim infManuseio As String = DBUSer.GetValue("U_cInfManu", row).Trim

            If String.IsNullOrEmpty(infManuseio) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Informações de manuseio' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de manuseio', 'Informações de manuseio' deve ser preenchido.")
                End If
            End If

        Next
    End Sub

End Class
End Namespace
