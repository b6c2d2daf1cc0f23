' Checks the dangerous-goods (UN number) rows in a form data source by subclassing CrudUserTable,
' which receives the data source, field map and company connection. Validate throws an Exception
' at the first blank required field, so each call reports one problem and the caller must catch it
' to show the message.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudPeri : Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate()

        ' An empty data source fails here, so the loop below always sees at least one row.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Produtos perigosos (ONU)'.")

        For iRow = 0 To DBUSer.Size - 1

            ' Trimming makes a value of only spaces count as blank; fields are checked in the
            ' order UN number, total quantity, DocEntry, ObjType.
            Dim vNumONU As String = DBUSer.GetValue("U_nONU", iRow).Trim
            If (String.IsNullOrEmpty(vNumONU)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Número ONU/UN' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Número ONU/UN' deve ser preenchido.")
            End If

            Dim vQtdTotProd As String = DBUSer.GetValue("U_qTotProd", iRow).Trim
            If (String.IsNullOrEmpty(vQtdTotProd)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total por produto' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total por produto' deve ser preenchido.")
            End If

            Dim vDocEntry As String = DBUSer.GetValue("U_DocEntry", iRow).Trim
            If (String.IsNullOrEmpty(vDocEntry)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Numerador NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Numerador NF' deve ser preenchido.")
            End If

            Dim vObjType As String = DBUSer.GetValue("U_ObjType", iRow).Trim
            If (String.IsNullOrEmpty(vObjType)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Tipo NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Tipo NF' deve ser preenchido.")
            End If

        Next

    End Sub

End Class
End Namespace
