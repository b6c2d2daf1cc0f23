Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
''' <summary>
''' Validates invoice rows entered by hand. Every listed field is required, and the model is
''' restricted to two codes.
''' </summary>
Public Class CrudInfNf
    Inherits CrudUserTable

    ''' <summary>
    ''' Forwards the data source, field map and company connection unchanged to the base
    ''' constructor. Validate below reads its rows through the inherited DBUSer member, so the data
    ''' source passed in here is the one that gets checked.
    ''' </summary>
    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Checks every row of the data source in a fixed field order and throws a plain Exception with
    ''' a Portuguese message at the first missing or invalid value. A caller therefore learns of
    ''' only one problem per call, and a normal return means every row passed every check. Nothing
    ''' in the data source is changed.
    ''' </summary>
    Public Sub Validate()

        ' An empty data source is rejected, so at least one invoice row is always required.
        If DBUSer.Size = 0 Then
            ' This throw happens before the loop, so an empty source never reaches the per-field
            ' messages and is reported with its own text.
            Throw New Exception($"Nenhum registro informado para 'Informações de notas fiscais'.")
        End If


        ' Rows are indexed from 0 to Size - 1, and each row is checked completely before the next
        ' one starts. A gap in any field of row 0 is reported before a gap in an earlier-ordered
        ' field of row 1.
        For row As Integer = 0 To DBUSer.Size - 1

            ' An empty model reports "missing". A filled but wrong model reports the allowed
            ' codes. The two cases never raise the same message.
            Dim modelo As String = DBUSer.GetValue("U_mod", row).Trim
            If String.IsNullOrEmpty(modelo) Then
                ' A row number appears in the message only when there is more than one row, and it
                ' is one-based. With Size = 3, a missing value at index 1 reads "na linha 2",
                ' while a lone row gets the message with no line reference. Every check below
                ' repeats this split.
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Modelo da Nota Fiscal' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Modelo da Nota Fiscal' deve ser preenchido.")
                End If
            Else
                ' This is an exact string comparison after trimming. "01" and "04" pass, while
                ' "1", "4" or "001" are rejected.
                If Not (modelo = "01" Or modelo = "04") Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Modelo da Nota Fiscal' na linha {row + 1} deve ser preenchido com 01 ou 04.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Modelo da Nota Fiscal' deve ser preenchido com 01 ou 04.")
                    End If
                End If

            End If

            ' Each value is trimmed before the emptiness test, so a value made only of spaces
            ' counts as missing here and in every field below.
            Dim serie As String = DBUSer.GetValue("U_serie", row).Trim
            If String.IsNullOrEmpty(serie) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Série' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Série' deve ser preenchido.")
                End If
            End If
            ' The number is checked for presence only, with no numeric form, length or uniqueness
            ' across rows enforced. Two rows with the same series and number both pass.
            Dim nDoc As String = DBUSer.GetValue("U_nDoc", row).Trim
            If String.IsNullOrEmpty(nDoc) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Número ' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Número ' deve ser preenchido.")
                End If
            End If
            ' The issue date is read as text and only tested for being non-blank. No date parsing
            ' or range check happens here, so any non-blank text is accepted.
            Dim dEmi As String = DBUSer.GetValue("U_dEmi", row).Trim
            If String.IsNullOrEmpty(dEmi) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Data de Emissão' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Data de Emissão' deve ser preenchido.")
                End If
            End If
            ' The six value fields are checked only for being non-empty, with no numeric parsing.
            ' Any non-blank text passes, including "0".
            Dim vBC As String = DBUSer.GetValue("U_vBC", row).Trim
            If String.IsNullOrEmpty(vBC) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor da BC do ICMS' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor da BC do ICMS' deve ser preenchido.")
                End If
            End If
            Dim vICMS As String = DBUSer.GetValue("U_vICMS", row).Trim
            If String.IsNullOrEmpty(vICMS) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total do ICMS' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total do ICMS' deve ser preenchido.")
                End If
            End If
            Dim vBCST As String = DBUSer.GetValue("U_vBCST", row).Trim
            If String.IsNullOrEmpty(vBCST) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor da BC do ICMS ST' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor da BC do ICMS ST' deve ser preenchido.")
                End If
            End If
            Dim vST As String = DBUSer.GetValue("U_vST", row).Trim
            If String.IsNullOrEmpty(vST) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total do ICMS ST' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total do ICMS ST' deve ser preenchido.")
                End If
            End If
            Dim vProd As String = DBUSer.GetValue("U_vProd", row).Trim
            If String.IsNullOrEmpty(vProd) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total dos Produtos' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total dos Produtos' deve ser preenchido.")
                End If
            End If
            ' The totals are not checked against each other. For example, vNF need not equal vProd
            ' or any sum of the ICMS values, as long as each field holds some text.
            Dim vNF As String = DBUSer.GetValue("U_vNF", row).Trim
            If String.IsNullOrEmpty(vNF) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total da NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Valor Total da NF' deve ser preenchido.")
                End If
            End If
            ' The CFOP is required but is checked for presence only. It is not checked against any
            ' code list.
            Dim nCFOP As String = DBUSer.GetValue("U_nCFOP", row).Trim
            If String.IsNullOrEmpty(nCFOP) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'CFOP Predominante' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'CFOP Predominante' deve ser preenchido.")
                End If
            End If
            ' The document entry and object type are checked last. A row with several gaps reports
            ' the earliest field in this order.
            Dim DocNum As String = DBUSer.GetValue("U_DocEntry", row).Trim
            ' The local named DocNum holds the U_DocEntry field, which the message shows to the
            ' user as 'Numerador NF'. Like the other fields, it is checked for presence only.
            If String.IsNullOrEmpty(DocNum) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Numerador NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim ObjType As String = DBUSer.GetValue("U_ObjType", row).Trim
            ' If this last check passes on the final row, the loop ends and Validate returns
            ' without any result value, so callers only see success as the absence of an
            ' exception.
            If String.IsNullOrEmpty(ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Tipo NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Informações de notas fiscais', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
