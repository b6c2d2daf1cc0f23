' Checks the receiver (Recebedor) rows of a CT-e data source through a CrudUserTable subclass.
' Validate walks every row, first requiring exactly one of CNPJ and CPF, then name, address parts,
' municipality code and name, state, DocEntry and ObjType. The first failure throws an Exception
' and ends the call, so the caller sees one message per attempt.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudReceb : Inherits CrudUserTable

    ''' <summary>
    ''' Forwards its arguments unchanged to the base constructor.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate()

        ' Zero rows is an error by itself; otherwise the loop would run no times and Validate
        ' would pass.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Recebedor'.")

        For iRow = 0 To DBUSer.Size - 1

            ' Both identifiers are read before any check, because the rule applies to the pair
            ' rather than to each field alone.
            Dim vCNPJ As String = DBUSer.GetValue("U_CNPJ", iRow).Trim
            Dim vCPF As String = DBUSer.GetValue("U_CPF", iRow).Trim

            ' Exactly one of the two must be filled: both blank fails here, and both filled fails
            ' in the Else branch. For example, CNPJ set with CPF blank passes on to the name
            ' check.
            If (String.IsNullOrEmpty(vCNPJ) And String.IsNullOrEmpty(vCPF)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do Recebedor 'CNPJ ou CPF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do Recebedor 'CNPJ ou CPF' deve ser preenchido.")
            Else
                If (Not String.IsNullOrEmpty(vCNPJ) And Not String.IsNullOrEmpty(vCPF)) Then
                    If (DBUSer.Size > 1) Then Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {iRow + 1} do Recebedor.")
                    Throw New Exception("Preencher somente 'CPF ou CNPJ' do Recebedor.")
                End If
            End If


            ' The remaining fields are each required on their own. They are trimmed so
            ' whitespace-only values count as blank, and checked top to bottom so only the first
            ' blank one is named.
            Dim vRazSoc As String = DBUSer.GetValue("U_xNome", iRow).Trim
            If (String.IsNullOrEmpty(vRazSoc)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Razão Social ou Nome ' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Razão Social ou Nome ' deve ser preenchido.")
            End If

            Dim vLgr As String = DBUSer.GetValue("U_xLgr", iRow).Trim
            If (String.IsNullOrEmpty(vLgr)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Logradouro' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Logradouro' deve ser preenchido.")
            End If

            Dim vNro As String = DBUSer.GetValue("U_nro", iRow).Trim
            If (String.IsNullOrEmpty(vNro)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Número' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Número' deve ser preenchido.")
            End If

            Dim vBairro As String = DBUSer.GetValue("U_xBairro", iRow).Trim
            If (String.IsNullOrEmpty(vBairro)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Bairro' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Bairro' deve ser preenchido.")
            End If

            ' Both the municipality code and its name are required; nothing here checks that they
            ' match each other.
            Dim vCodMunIBGE As String = DBUSer.GetValue("U_cMun", iRow).Trim
            If (String.IsNullOrEmpty(vCodMunIBGE)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Município (IBGE)' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Município (IBGE)' deve ser preenchido.")
            End If

            Dim vNomeMun As String = DBUSer.GetValue("U_xMun", iRow).Trim
            If (String.IsNullOrEmpty(vNomeMun)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Nome do município' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Nome do município' deve ser preenchido.")
            End If

            ' UF is only checked for presence, not for a valid state code.
            Dim vUF As String = DBUSer.GetValue("U_UF", iRow).Trim
            If (String.IsNullOrEmpty(vUF)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'UF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'UF' deve ser preenchido.")
            End If

            ' DocEntry and ObjType are checked last, so any address error is reported before
            ' these.
            Dim vDocEntry As String = DBUSer.GetValue("U_DocEntry", iRow).Trim
            If (String.IsNullOrEmpty(vDocEntry)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Numerador NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Numerador NF' deve ser preenchido.")
            End If

            Dim vObjType As String = DBUSer.GetValue("U_ObjType", iRow).Trim
            If (String.IsNullOrEmpty(vObjType)) Then
                If (DBUSer.Size > 1) Then Throw New Exception($"Campo do cadastro de 'Recebedor', 'Tipo NF' na linha {iRow + 1} deve ser preenchido.")
                Throw New Exception("Campo do cadastro de 'Recebedor', 'Tipo NF' deve ser preenchido.")
            End If

        Next

    End Sub

End Class
End Namespace
