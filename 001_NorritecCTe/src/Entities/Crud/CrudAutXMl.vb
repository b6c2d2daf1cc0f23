' Validates the 'Autorizados p/download do CT-e' user-table rows held by CrudUserTable. Each row
' must carry exactly one of CNPJ or CPF, plus U_DocEntry and U_ObjType. Rows are checked in order,
' and the first violation throws.
Imports Norritec.CTE.Entities
Imports Norritec.CTE.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudAutXMl : Inherits CrudUserTable
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub
    Public Sub Validate()
        ' An empty source fails before any row is checked.
        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Autorizados p/download do CT-e'.")
        End If
        For DBUSerNum As Integer = 0 To DBUSer.Size - 1
            ' U_CNPJ
            Dim U_CNPJ As String = DBUSer.GetValue("U_CNPJ", DBUSerNum).Trim
            ' Both identifiers are read before testing so the pair can be checked together. The
            ' first test rejects a row with neither, and the second rejects a row with both.
            Dim U_CPF As String = DBUSer.GetValue("U_CPF", DBUSerNum).Trim
            ' Example: a blank CNPJ with a blank CPF fails here, while a filled CNPJ with a blank
            ' CPF passes both tests.
            If String.IsNullOrEmpty(U_CNPJ) And String.IsNullOrEmpty(U_CPF) Then
                If DBUSer.Size > 1 Then
                    ' Row numbers are shown one-based, and only when the source has more than one
                    ' row.
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'CNPJ ou CPF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'CNPJ ou CPF' deve ser preenchido.")
                End If
            End If
            ' Filling both is also an error, so a row with both CNPJ and CPF set stops here,
            ' before U_DocEntry is even read.
            If Not String.IsNullOrEmpty(U_CNPJ) And Not String.IsNullOrEmpty(U_CPF) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {DBUSerNum + 1} do cadastro de 'Autorizados p/download do CT-e'.")
                Else
                    Throw New Exception($"Preencher somente 'CPF ou CNPJ' do cadastro de 'Autorizados p/download do CT-e'.")
                End If
            End If
            Dim U_DocEntry As String = DBUSer.GetValue("U_DocEntry", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_DocEntry) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'Numerador NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            ' U_ObjType
            Dim U_ObjType As String = DBUSer.GetValue("U_ObjType", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'Tipo NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Autorizados p/download do CT-e', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
