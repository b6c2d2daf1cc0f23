' Rejects the 'Lacres Unidades Transp/Carga' user-table data source when it is empty or when any
' row lacks a seal number or transport unit code, and throws a Portuguese message at the first
' gap. The constructor only forwards its references to CrudUserTable, whose DBUSer Validate reads.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudLacUnidTransp
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Lacres Unidades Transp/Carga'.")
        Else
            ' Unlike CrudLacRodo and CrudLacres, no document entry or type is checked here; only
            ' these two trimmed values per row are required.
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim nLacre As String = DBUSer.GetValue("U_nLacre", i).Trim
                If String.IsNullOrEmpty(nLacre) Then
                    ' With several rows, the message names the position as index plus one.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres Unidades Transp/Carga', 'Número do lacre' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres Unidades Transp/Carga', 'Número do lacre' deve ser preenchido.")
                    End If
                End If
                Dim codeUT As String = DBUSer.GetValue("U_CodeUT", i).Trim
                If String.IsNullOrEmpty(codeUT) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Lacres Unidades Transp/Carga', 'Código Unidade Transporte' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Lacres Unidades Transp/Carga', 'Código Unidade Transporte' deve ser preenchido.")
                    End If
                End If
            Next i
        End If
    End Sub

End Class
End Namespace
