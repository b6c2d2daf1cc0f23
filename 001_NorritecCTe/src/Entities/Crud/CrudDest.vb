' Validate checks the recipient rows in the inherited DBUSer data source and throws on the first
' rule a row breaks. The constructor only forwards the data source, field map and company to
' CrudUserTable. For each row, it first requires exactly one of U_CNPJ and U_CPF. It then requires
' name, address, municipality, UF and the two NF reference fields to be non-blank, in a fixed
' order. Validate reads values and throws; it writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudDest
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source fails at once. Otherwise rows are checked from index 0, and the first
    ''' failing check of the first failing row is the only error reported.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Destinatário'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1

            ' Both identifiers are read and trimmed before either check, because the two rules
            ' below each need both values. A CPF or CNPJ made only of spaces counts as absent.
            Dim ValCnpj As String = DBUSer.GetValue("U_CNPJ", index).Trim
            Dim ValCpf As String = DBUSer.GetValue("U_CPF", index).Trim

            ' This is the case where neither identifier is given. For example, CNPJ "" and CPF ""
            ' stops here, while CNPJ filled and CPF "" passes on to the next check.
            If String.IsNullOrEmpty(ValCnpj) And String.IsNullOrEmpty(ValCpf) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do destinatário 'CNPJ ou CPF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do destinatário 'CNPJ ou CPF' deve ser preenchido.")
                End If
            End If
            ' The non-short-circuit And still tests both values. Both filled is rejected with a
            ' message asking for only one, so after these two checks each row has exactly one of
            ' CNPJ and CPF.
            If Not String.IsNullOrEmpty(ValCnpj) And Not String.IsNullOrEmpty(ValCpf) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {(index + 1)} do destinatário.")
                Else
                    Throw New Exception("Preencher somente 'CPF ou CNPJ' do destinatário.")
                End If
            End If
            ' From here each field is tested only for presence after Trim. No format or length
            ' check is made.
            Dim Valor2 As String = DBUSer.GetValue("U_xNome", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Razão Social ou Nome' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Razão Social ou Nome' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_xLgr", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Logradouro' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Logradouro' deve ser preenchido.")
                End If
            End If
            ' U_nro must hold some text. Any non-blank value passes.
            Dim Valor4 As String = DBUSer.GetValue("U_nro", index).Trim
            If String.IsNullOrEmpty(Valor4) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Número' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Número' deve ser preenchido.")
                End If
            End If
            Dim Valor5 As String = DBUSer.GetValue("U_xBairro", index).Trim
            If String.IsNullOrEmpty(Valor5) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Bairro' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Bairro' deve ser preenchido.")
                End If
            End If
            ' U_cMun and U_xMun are checked separately, so a row needs both the code and the name,
            ' and nothing ties one to the other here.
            Dim Valor6 As String = DBUSer.GetValue("U_cMun", index).Trim
            If String.IsNullOrEmpty(Valor6) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Município (IBGE)' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Município (IBGE)' deve ser preenchido.")
                End If
            End If
            Dim Valor7 As String = DBUSer.GetValue("U_xMun", index).Trim
            If String.IsNullOrEmpty(Valor7) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Nome do município' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Nome do município' deve ser preenchido.")
                End If
            End If
            ' U_UF is tested only for being non-blank, with no check of its length or value.
            Dim Valor8 As String = DBUSer.GetValue("U_UF", index).Trim
            If String.IsNullOrEmpty(Valor8) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Sigla da UF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Sigla da UF' deve ser preenchido.")
                End If
            End If
            ' U_DocEntry and U_ObjType come last. A row with a valid identifier but no name
            ' reports the name error before any NF error.
            Dim Valor9 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor9) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim Valor10 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor10) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Destinatário', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Destinatário', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
