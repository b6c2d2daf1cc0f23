' Checks the sender (Remetente) rows of a CT-e data source with the same pattern as the receiver
' check: exactly one of CNPJ and CPF, then the name and address fields, throwing an Exception at
' the first blank value. Unlike the receiver check, it does not require DocEntry or ObjType.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudRem : Inherits CrudUserTable

    ''' <summary>
    ''' Passes its arguments to the base constructor and adds nothing else.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate()

        ' With no rows the loop would do nothing, so an empty source is rejected explicitly.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Remetente'.")

        For iRow = 0 To DBUSer.Size - 1

            Dim vCNPJ As String = DBUSer.GetValue("U_CNPJ", iRow).Trim
            Dim vCPF As String = DBUSer.GetValue("U_CPF", iRow).Trim

            ' Both blank fails here and both filled fails in the Else branch; only one filled
            ' continues. For example, CPF set with CNPJ blank goes on to the name check.
            If (String.IsNullOrEmpty(vCNPJ) And String.IsNullOrEmpty(vCPF)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'CNPJ ou CPF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'CNPJ ou CPF' deve ser preenchido.")
            Else
                If (Not String.IsNullOrEmpty(vCNPJ) And Not String.IsNullOrEmpty(vCPF)) Then
                    If (DBUSer.Size > 1) Then Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {iRow + 1} do remetente.")
                    Throw New Exception("Preencher somente 'CPF ou CNPJ' do remetente.")
                End If
            End If

            ' Each value is trimmed, so a field of spaces is treated as missing.
            Dim vRazSoc As String = DBUSer.GetValue("U_xNome", iRow).Trim
            If (String.IsNullOrEmpty(vRazSoc)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Razão social ou nome' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Razão social ou nome' deve ser preenchido.")
            End If

            ' Address fields run in the order street, number, district, so the first blank among
            ' them is the one reported.
            Dim vLgr As String = DBUSer.GetValue("U_xLgr", iRow).Trim
            If (String.IsNullOrEmpty(vLgr)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Logradouro' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Logradouro' deve ser preenchido.")
            End If

            Dim vNro As String = DBUSer.GetValue("U_nro", iRow).Trim
            If (String.IsNullOrEmpty(vNro)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Número' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Número' deve ser preenchido.")
            End If

            Dim vBairro As String = DBUSer.GetValue("U_xBairro", iRow).Trim
            If (String.IsNullOrEmpty(vBairro)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Bairro' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Bairro' deve ser preenchido.")
            End If

            ' The municipality code and name are checked separately and only for presence.
            Dim vCodMunIBGE As String = DBUSer.GetValue("U_cMun", iRow).Trim
            If (String.IsNullOrEmpty(vCodMunIBGE)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Município (IBGE)' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Município (IBGE)' deve ser preenchido.")
            End If

            Dim vNomeMun As String = DBUSer.GetValue("U_xMun", iRow).Trim
            If (String.IsNullOrEmpty(vNomeMun)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'Nome do município' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'Nome do município' deve ser preenchido.")
            End If

            ' UF is the last check for each row; passing it moves on to the next row, and
            ' finishing every row returns normally.
            Dim vUF As String = DBUSer.GetValue("U_UF", iRow).Trim
            If (String.IsNullOrEmpty(vUF)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do remetente 'UF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do remetente 'UF' deve ser preenchido.")
            End If
        Next

    End Sub

End Class
End Namespace
