' Validates and normalises the rows of a substitute transport-document data source. Validate reads
' every field of a row up front and requires the key of the document being replaced and the
' taxpayer flag. It then splits on that flag. When the flag is "1", the row must identify the
' taker's own document either by an NF-e or CT-e key or by a full set of document fields: CNPJ or
' CPF, model, series, number, value and issue date. Otherwise neither is kept. Fields that belong
' to the unused alternative are blanked with SetValue, so the data source itself changes while it
' is validated. The first failing check throws.
Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudInfCteSub
    Inherits CrudUserTable

    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' If an exception is thrown, rows before the failing one have already been blanked, because
    ''' SetValue runs as each row passes.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception($"Nenhum registro informado para 'CT-e de Substituição'.")
        End If


        ' The locals below are read before any SetValue on the row, so the checks use the values
        ' as entered, not the blanked ones.
        For row As Integer = 0 To DBUSer.Size - 1

            Dim chCte As String = DBUSer.GetValue("U_chCte", row).Trim
            Dim tomaICMS As String = DBUSer.GetValue("U_tomaICMS", row).Trim
            Dim refNFe As String = DBUSer.GetValue("U_refNFe", row).Trim
            Dim refCte As String = DBUSer.GetValue("U_refCte", row).Trim
            Dim CNPJ As String = DBUSer.GetValue("U_CNPJ", row).Trim
            Dim CPF As String = DBUSer.GetValue("U_CPF", row).Trim
            Dim modelo As String = DBUSer.GetValue("U_mod", row).Trim
            Dim serie As String = DBUSer.GetValue("U_serie", row).Trim
            Dim nro As String = DBUSer.GetValue("U_nro", row).Trim
            Dim valor As String = DBUSer.GetValue("U_valor", row).Trim
            Dim dEmi As String = DBUSer.GetValue("U_dEmi", row).Trim
            Dim refCteAnu As String = DBUSer.GetValue("U_refCteAnu", row).Trim

            ' The key of the document being replaced and the flag are required whatever else the
            ' row holds.
            If String.IsNullOrEmpty(chCte) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Chave CT-e a ser substituído' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Chave CT-e a ser substituído' deve ser preenchido.")
                End If
            End If

            If String.IsNullOrEmpty(tomaICMS) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Tomador é contribuinte do ICMS' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Tomador é contribuinte do ICMS' deve ser preenchido.")
                End If
            End If

            ' Three cases follow. With flag "1" and a key, exactly one of refNFe and refCte may be
            ' set. With flag "1" and no key, the document fields are required. With any other
            ' non-empty flag, such as "0", the reference and document fields are all cleared
            ' without checks.
            If tomaICMS = "1" Then
                ' VB Or and And evaluate both sides. That does no harm here, because each side is
                ' only a string test.
                If Not String.IsNullOrEmpty(refNFe) Or Not String.IsNullOrEmpty(refCte) Then
                    ' Example: refNFe filled and refCte empty makes the outer test true and this
                    ' one false. The row keeps refNFe, and its document fields are blanked,
                    ' including U_subserie, which is never read.
                    If Not String.IsNullOrEmpty(refNFe) And Not String.IsNullOrEmpty(refCte) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Preencher somente a 'Chave da NF-e ou do CT-e emitida pelo Tomador' na linha {row + 1} do 'CT-e de Substituição'.")
                        Else
                            Throw New Exception($"Preencher somente a 'Chave da NF-e ou do CT-e emitida pelo Tomador' do 'CT-e de Substituição'.")
                        End If
                    Else
                        ' U_refCteAnu is left as entered in this case.
                        DBUSer.SetValue("U_CNPJ", row, "")
                        DBUSer.SetValue("U_CPF", row, "")
                        DBUSer.SetValue("U_mod", row, "")
                        DBUSer.SetValue("U_serie", row, "")
                        DBUSer.SetValue("U_nro", row, "")
                        DBUSer.SetValue("U_subserie", row, "")
                        DBUSer.SetValue("U_valor", row, "")
                        DBUSer.SetValue("U_dEmi", row, "")
                    End If

                Else
                    ' Exactly one of CNPJ and CPF is allowed. Both empty fails here, and both
                    ' filled fails in the next check.
                    If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campos do 'CT-e de Substituição', 'CNPJ ou CPF' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campos do 'CT-e de Substituiçãos', 'CNPJ ou CPF' deve ser preenchido.")
                        End If
                    End If

                    If Not String.IsNullOrEmpty(CNPJ) And Not String.IsNullOrEmpty(CPF) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {row + 1} do 'CT-e de Substituição'.")
                        Else
                            Throw New Exception($"Preencher somente 'CPF ou CNPJ' do 'CT-e de Substituição'.")
                        End If
                    End If

                    ' Subseries is not required; only model, series, number, value and issue date
                    ' are.
                    If String.IsNullOrEmpty(modelo) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Modelo do Documento Fiscal' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Modelo do Documento Fiscal' deve ser preenchido.")
                        End If
                    End If

                    If String.IsNullOrEmpty(serie) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Serie do documento fiscal' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Serie do documento fiscal' deve ser preenchido.")
                        End If
                    End If

                    If String.IsNullOrEmpty(nro) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Número do documento fiscal' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Número do documento fiscal' deve ser preenchido.")
                        End If
                    End If

                    If String.IsNullOrEmpty(valor) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Valor do documento fiscal' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Valor do documento fiscal' deve ser preenchido.")
                        End If
                    End If

                    If String.IsNullOrEmpty(dEmi) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Data emissão documento fiscal' na linha {row + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'CT-e de Substituição', 'Data emissão documento fiscal' deve ser preenchido.")
                        End If
                    End If

                    ' With the document fields complete, the key fields, including U_refCteAnu,
                    ' are cleared so that only the document reference remains.
                    DBUSer.SetValue("U_refNFe", row, "")
                    DBUSer.SetValue("U_refCte", row, "")
                    DBUSer.SetValue("U_refCteAnu", row, "")
                End If

            Else
                ' This clearing covers both alternatives but leaves U_refCteAnu and U_chCte
                ' untouched.
                DBUSer.SetValue("U_refNFe", row, "")
                DBUSer.SetValue("U_refCte", row, "")
                DBUSer.SetValue("U_CNPJ", row, "")
                DBUSer.SetValue("U_CPF", row, "")
                DBUSer.SetValue("U_mod", row, "")
                DBUSer.SetValue("U_serie", row, "")
                DBUSer.SetValue("U_subserie", row, "")
                DBUSer.SetValue("U_nro", row, "")
                DBUSer.SetValue("U_valor", row, "")
                DBUSer.SetValue("U_dEmi", row, "")
            End If

        Next
    End Sub

End Class
End Namespace
