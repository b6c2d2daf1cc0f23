' Checks the air-transport variant of the dangerous-goods rows, using the same CrudUserTable base
' and the same stop-at-first-error pattern as the general dangerous-goods check but with six
' required fields per row. Validate throws an Exception naming the first blank field, and the
' caller catches it to show the user.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudPeriAereo : Inherits CrudUserTable

    ''' <summary>
    ''' Only forwards the data source, field map and company connection to the base class; this
    ''' subclass declares no fields of its own.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate()

        ' A source with no rows is an error in itself; without this check the loop would run zero
        ' times and Validate would pass.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Produtos perigosos (ONU)'.")

        For iRow = 0 To DBUSer.Size - 1

            ' Each value is trimmed, so whitespace-only input counts as missing. The checks run in
            ' the order UN number, package count, article quantity, unit, DocEntry, ObjType, and
            ' only the first blank one is reported.
            Dim vNumONU As String = DBUSer.GetValue("U_nONU", iRow).Trim
            If (String.IsNullOrEmpty(vNumONU)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Número ONU/UN' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Número ONU/UN' deve ser preenchido.")
            End If

            Dim vQtdTotEmb As String = DBUSer.GetValue("U_qTotEmb", iRow).Trim
            If (String.IsNullOrEmpty(vQtdTotEmb)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total de volumes contendo produtos perigosos' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total de volumes contendo produtos perigosos' deve ser preenchido.")
            End If

            Dim vQtdTotProd As String = DBUSer.GetValue("U_qTotProd", iRow).Trim
            If (String.IsNullOrEmpty(vQtdTotProd)) Then
                ' Reads the same U_qTotProd column as the general dangerous-goods check but labels
                ' it in the message as the count of dangerous articles.
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total de artigos perigosos' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total de artigos perigosos' deve ser preenchido.")
            End If

            Dim vUniAP As String = DBUSer.GetValue("U_uniAP", iRow).Trim
            If (String.IsNullOrEmpty(vUniAP)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Produtos perigosos (ONU)', 'Unidade de medida' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Produtos perigosos (ONU)', 'Unidade de medida' deve ser preenchido.")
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
