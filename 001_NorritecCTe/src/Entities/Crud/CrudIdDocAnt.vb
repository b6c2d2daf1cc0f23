' Checks that the rows of two data sources for prior documents, one electronic and one paper, have
' every required field filled in. Each class hands its data source, field map and company to the
' shared base constructor. Its Validate walks the rows in order, trims each required value and
' throws an Exception with a Portuguese message at the first blank one, so the caller sees only
' one problem at a time. An empty data source is itself an error.
Namespace Entities.Crud
Public Class CrudIdDocAntEle
    Inherits Crud.Interface.CrudUserTable
    ''' <summary>
    ''' Adds no state of its own. All three arguments go straight to the base, and Validate reads
    ''' DBUSer from there.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Checks U_chave, U_CodeEmissor and U_DocEntry in that order on each row. The first blank
    ''' value throws and ends the check, so later fields and rows are not examined.
    ''' </summary>
    Public Sub Validate()
        ' Zero rows is rejected in the Else branch, so an empty grid never passes validation.
        If DBUSer.Size <> 0 Then
            For i As Integer = 0 To DBUSer.Size - 1
                ' Trim makes a value made only of spaces count as missing.
                Dim ChaveDeAcesso As String = DBUSer.GetValue("U_chave", i).Trim
                If String.IsNullOrEmpty(ChaveDeAcesso) Then
                    ' The row number is named only when there are several rows. i + 1 turns the
                    ' zero-based index into the one the user sees: with 3 rows and a blank key at
                    ' i = 1, the message says linha 2.
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Chave de acesso do CT-e' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Chave de acesso do CT-e' deve ser preenchido.")
                    End If
                End If
                ' Uses the same single-row and multi-row message pattern as the key check above.
                Dim CodeEmissor As String = DBUSer.GetValue("U_CodeEmissor", i).Trim
                If String.IsNullOrEmpty(CodeEmissor) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Código do emissor' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Código do emissor' deve ser preenchido.")
                    End If
                End If
                ' Only emptiness is tested here; the text is not parsed as a number.
                Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Docs anteriores Eletrônicos', 'Numerador NF' deve ser preenchido.")
                    End If
                End If
            Next
        Else
            Throw New Exception("Nenhum registro informado para 'Docs anteriores Eletrônicos'.")
        End If
    End Sub
End Class
''' <summary>
''' Paper counterpart of CrudIdDocAntEle, with the same constructor and validation pattern but more
''' required fields.
''' </summary>
Public Class CrudIdDocAntPap
    Inherits Crud.Interface.CrudUserTable
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Per row, checks seven fields in fixed order: U_tpDoc, U_serie, U_nDoc, U_dEmi,
    ''' U_CodeEmissor, U_DocEntry and U_ObjType. The first blank one throws.
    ''' </summary>
    Public Sub Validate()
        ' As in the electronic check, a data source with no rows fails at once.
        If DBUSer.Size <> 0 Then
            For i As Integer = 0 To DBUSer.Size - 1
                Dim Modelo As String = DBUSer.GetValue("U_tpDoc", i).Trim
                If String.IsNullOrEmpty(Modelo) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Tipo do Documento' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Tipo do Documento' deve ser preenchido.")
                    End If
                End If
                Dim Serie As String = DBUSer.GetValue("U_serie", i).Trim
                If String.IsNullOrEmpty(Serie) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Série do Documento Fiscal' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Série do Documento Fiscal' deve ser preenchido.")
                    End If
                End If
                Dim nDoc As String = DBUSer.GetValue("U_nDoc", i).Trim
                If String.IsNullOrEmpty(nDoc) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Número do Documento Fiscal' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Número do Documento Fiscal' deve ser preenchido.")
                    End If
                End If
                ' The issue date is checked only as text, so any non-blank value passes, whatever
                ' its format.
                Dim dEmi As String = DBUSer.GetValue("U_dEmi", i).Trim
                If String.IsNullOrEmpty(dEmi) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Data de emissão' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Data de emissão' deve ser preenchido.")
                    End If
                End If
                Dim CodeEmissor As String = DBUSer.GetValue("U_CodeEmissor", i).Trim
                If String.IsNullOrEmpty(CodeEmissor) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Código Emissor' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Código Emissor' deve ser preenchido.")
                    End If
                End If
                ' U_DocEntry is required in both classes, so every prior-document row, paper or
                ' electronic, must carry this value.
                Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Numerador NF' deve ser preenchido.")
                    End If
                End If
                ' U_ObjType is the last required field. A row that gets past this block is
                ' complete, and the loop moves to the next row.
                Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(ObjType) Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Documentos anteriores em papel', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next
        Else
            ' Uses the paper section's label, so the user can tell which list is empty when both
            ' are validated.
            Throw New Exception("Nenhum registro informado para 'Documentos anteriores em papel'.")
        End If
    End Sub

End Class
End Namespace
