' Checks the road-modal rows of a CT-e, with required fields that depend on the CT-e version
' passed in. Every row needs RNTRC, DocEntry and ObjType; only for Vs200 are the expected delivery
' date and the load indicator also required. The first blank field throws an Exception.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudRodo : Inherits CrudUserTable

    ''' <summary>
    ''' Forwards its arguments to the base constructor; the version is not stored but is passed to
    ''' Validate on each call.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate(_CTeVersion As Models.enCTeVersion)

        ' An empty source is rejected, since the loop alone would let it pass.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Informações do modal Rodoviário'.")

        For iRow = 0 To DBUSer.Size - 1

            ' Trimming makes whitespace-only values count as blank; RNTRC is checked first for
            ' every version.
            Dim vRNTRC As String = DBUSer.GetValue("U_RNTRC", iRow).Trim
            If (String.IsNullOrEmpty(vRNTRC)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Informações do modal Rodoviário', 'Nº RNTRC' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário', 'Nº RNTRC' deve ser preenchido.")
            End If

            ' For any version other than Vs200, the U_dPrev and U_lota columns are not read at
            ' all, so blanks there pass.
            If (_CTeVersion = Models.enCTeVersion.Vs200) Then
                Dim vDataPrevEnt As String = DBUSer.GetValue("U_dPrev", iRow).Trim
                If (String.IsNullOrEmpty(vDataPrevEnt)) Then
                    If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Informações do modal Rodoviário', 'Data prevista p/entrega no Rec' na linha {iRow + 1} deve ser preenchido.")
                    Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário', 'Data prevista p/entrega no Rec' deve ser preenchido.")
                End If

                Dim vIndLot As String = DBUSer.GetValue("U_lota", iRow).Trim
                If (String.IsNullOrEmpty(vIndLot)) Then
                    If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Informações do modal Rodoviário', 'Indicador de Lotação' na linha {iRow + 1} deve ser preenchido.")
                    Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário', 'Indicador de Lotação' deve ser preenchido.")
                End If
            End If

            ' DocEntry and ObjType are required for every version and are checked after the
            ' version-specific fields.
            Dim vDocEntry As String = DBUSer.GetValue("U_DocEntry", iRow).Trim
            If (String.IsNullOrEmpty(vDocEntry)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Informações do modal Rodoviário', 'Numerador NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário', 'Numerador NF' deve ser preenchido.")
            End If
            Dim vObjType As String = DBUSer.GetValue("U_ObjType", iRow).Trim
            If (String.IsNullOrEmpty(vObjType)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Informações do modal Rodoviário', 'Tipo NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário', 'Tipo NF' deve ser preenchido.")
            End If

        Next

    End Sub

End Class
End Namespace
