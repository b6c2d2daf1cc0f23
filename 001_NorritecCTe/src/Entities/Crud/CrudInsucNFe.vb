' Validate checks the NF-e key rows in the inherited DBUSer data source and throws at the first
' problem. The constructor only forwards its arguments to CrudUserTable. Each row must have
' U_chNFe, U_DocEntry and U_ObjType non-blank, tested in that order. Validate reads values and
' throws; it writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface
Imports System.Runtime.CompilerServices
Namespace Entities.CRUD
Public Class CrudInsucNFe
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Size 0 is rejected before the loop. A normal return means there is at least one row and that
    ''' every row has all three fields filled.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para Chave NF-e Insucesso.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1
            ' Only presence is checked after Trim. The key's length and digits are not looked at
            ' here.
            Dim Valor As String = DBUSer.GetValue("U_chNFe", index).Trim
            If String.IsNullOrEmpty(Valor) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Chave NF-e Insucesso',  na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Chave NF-e Insucesso' deve ser preenchido.")
                End If
            End If
            Dim Valor2 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Chave NF-e Insucesso', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Chave NF-e Insucesso', 'Numerador NF' deve ser preenchido.")
                End If
            End If

            ' U_ObjType comes last. A row with no key and no U_ObjType reports only the key error.
            Dim Valor3 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Chave NF-e Insucesso', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Chave NF-e Insucesso', 'Tipo NF' deve ser preenchido.")
                End If
            End If

        Next
    End Sub

End Class
End Namespace
