Namespace Entities.Crud
''' <summary>
''' Validates the CT-e identification record. One data source backs several screens, so the caller
''' passes the screen ID and only that screen's fields are checked.
''' </summary>
Public Class CrudIde
    Inherits Crud.Interface.CrudUserTable
    ''' <summary>
    ''' The data source, field map and company are passed unchanged to the CrudUserTable
    ''' constructor. Validate reads rows only through DBUSer, which this class does not declare, and
    ''' it uses neither the field map nor the company.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company, Optional ByVal Tela As String = "")
        ' In a Visual Basic constructor, MyBase.New must be the first statement. Nothing else runs
        ' here, so creating the object checks nothing, and a data source with zero rows is
        ' accepted until Validate is called.
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Tela picks the group of required fields. The groups are independent If blocks, so a screen
    ''' ID that matches none of them lets every row pass unchecked. Only an empty data source still
    ''' throws in that case. CteVersion matters only for the payment form field.
    ''' </summary>
    Public Sub Validate(ByVal CteVersion As Models.enCTeVersion, ByVal Tela As String)
        ' At least one row is required on every screen, including screens whose field checks are
        ' otherwise skipped.
        If DBUSer.Size <> 0 Then
            ' Each row is checked in full before the next one. The first empty field throws, so
            ' later rows are never reached.
            For i As Integer = 0 To DBUSer.Size - 1
                ' The main identification tab of both the CT-e and the CT-e OS screens requires
                ' this same set of fields.
                If Tela = "LORLEZAFrmCTeIde" OrElse Tela = "LORLEZAFrmCTeOSIde" Then

                    ' Trimmed values are compared, so whitespace-only input counts as missing. As
                    ' in every check below, the row number is added only when there is more than
                    ' one row, and it is shown one-based.
                    Dim cUF As String = DBUSer.GetValue("U_cUF", i).Trim
                    ' The emitter state is the first field tested on the identification screens. A
                    ' row with every field blank therefore reports this field and not any later
                    ' one. Only presence is tested, so any non-blank text passes, and no list of
                    ' states is consulted.
                    If String.IsNullOrEmpty(cUF) Then
                        ' This branch looks at the total row count, not at i. With a single row
                        ' the message never carries a row number, even though i is 0 there.
                        If DBUSer.Size > 1 Then
                            ' For example, with DBUSer.Size = 3 and a blank state at index i = 1,
                            ' the message reads "na linha 2". The first two rows are checked in
                            ' full before that row is reached, and the third row is never read.
                            Throw New Exception($"Campo 'UF do emitente do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            ' Reached only when Size is 1, because Size 0 never enters the loop.
                            ' The message names the field alone.
                            Throw New Exception($"Campo 'UF do emitente do CT-e' deve ser preenchido.")
                        End If
                    End If

                    ' The access key code is checked second, after the state. If both are blank,
                    ' only the state message is raised. Fixing it and validating again will then
                    ' surface this one.
                    Dim cCT As String = DBUSer.GetValue("U_cCT", i).Trim
                    If String.IsNullOrEmpty(cCT) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Senha Chave de Acesso ' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Senha Chave de Acesso ' deve ser preenchido.")
                        End If
                    End If

                    ' Only emptiness is tested here. The digit count and format of the CFOP are
                    ' not checked, so any non-blank text is accepted.
                    Dim CFOP As String = DBUSer.GetValue("U_CFOP", i).Trim
                    If String.IsNullOrEmpty(CFOP) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'CFOP' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'CFOP' deve ser preenchido.")
                        End If
                    End If

                    ' The nature of operation is free text in this check. Any non-blank value
                    ' passes, whatever its length.
                    Dim natOp As String = DBUSer.GetValue("U_natOp", i).Trim
                    If String.IsNullOrEmpty(natOp) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Natureza da Operação' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Natureza da Operação' deve ser preenchido.")
                        End If
                    End If


                    ' Payment form is required only for Vs200. For any other version an empty
                    ' value is accepted.
                    If CteVersion = Models.enCTeVersion.Vs200 Then
                        ' The payment form column is read only inside the Vs200 branch, so for
                        ' other versions it is never fetched at all. For Vs200 it sits between the
                        ' nature of operation and the model, so a blank payment form is reported
                        ' before a blank model, series or number.
                        Dim forPag As String = DBUSer.GetValue("U_forPag", i).Trim
                        If String.IsNullOrEmpty(forPag) Then
                            If DBUSer.Size > 1 Then
                                Throw New Exception($"Campo 'Forma de pagamento do serviço' na linha {i + 1} deve ser preenchido.")
                            Else
                                Throw New Exception($"Campo 'Forma de pagamento do serviço' deve ser preenchido.")
                            End If
                        End If
                    End If


                    ' Model, series and number are each tested separately for presence. They are
                    ' not combined with the state, access code or check digit, and no access key
                    ' is built or checked against them here.
                    Dim Modelo As String = DBUSer.GetValue("U_mod", i).Trim
                    If String.IsNullOrEmpty(Modelo) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Modelo do documento fiscal' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Modelo do documento fiscal' deve ser preenchido.")
                        End If
                    End If

                    Dim Serie As String = DBUSer.GetValue("U_serie", i).Trim
                    If String.IsNullOrEmpty(Serie) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Série do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Série do CT-e' deve ser preenchido.")
                        End If
                    End If
                    ' The number is held as text and only tested for emptiness, so a value such as
                    ' "0" passes.
                    Dim nCt As String = DBUSer.GetValue("U_nCT", i).Trim
                    If String.IsNullOrEmpty(nCt) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Número do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Número do CT-e' deve ser preenchido.")
                        End If
                    End If
                    ' Date and time live in separate columns and neither is parsed. A row that has
                    ' a date but a blank time passes this check and then fails on the time check
                    ' below.
                    Dim dEmi As String = DBUSer.GetValue("U_dEmi", i).Trim
                    If String.IsNullOrEmpty(dEmi) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Data emissão CT-e ' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Data emissão CT-e ' deve ser preenchido.")
                        End If
                    End If
                    ' Any non-blank text counts as a time. No hour or minute range is enforced.
                    Dim hEmi As String = DBUSer.GetValue("U_hEmi", i).Trim
                    If String.IsNullOrEmpty(hEmi) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Hora emissão CT-e ' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Hora emissão CT-e ' deve ser preenchido.")
                        End If
                    End If
                    ' The print format of the DACTE is only required to be present. Which code is
                    ' stored is not checked.
                    Dim tpImp As String = DBUSer.GetValue("U_tpImp", i).Trim
                    If String.IsNullOrEmpty(tpImp) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Formato de impressão do DACTE' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Formato de impressão do DACTE' deve ser preenchido.")
                        End If
                    End If

                    ' The emission form is tested for presence only. Whatever value it holds does
                    ' not change which of the later fields are required.
                    Dim tpEmis As String = DBUSer.GetValue("U_tpEmis", i).Trim
                    If String.IsNullOrEmpty(tpEmis) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Forma de emissão do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Forma de emissão do CT-e' deve ser preenchido.")
                        End If
                    End If

                    ' The check digit must be present, but it is not recomputed from the other key
                    ' parts. A wrong digit therefore passes as long as it is not blank.
                    Dim cDV As String = DBUSer.GetValue("U_cDV", i).Trim
                    If String.IsNullOrEmpty(cDV) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Dígito chave de acesso do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Dígito chave de acesso do CT-e' deve ser preenchido.")
                        End If
                    End If

                    ' The environment type is required for every row, but its value plays no part
                    ' in any other check in this method.
                    Dim tpAmb As String = DBUSer.GetValue("U_tpAmb", i).Trim
                    If String.IsNullOrEmpty(tpAmb) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Tipo do Ambiente' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Tipo do Ambiente' deve ser preenchido.")
                        End If
                    End If

                    ' The sending municipality code, name and state are three separate presence
                    ' checks. Nothing verifies that the code, name and state agree with one
                    ' another.
                    Dim cMunEnv As String = DBUSer.GetValue("U_cMunEnv", i).Trim
                    If String.IsNullOrEmpty(cMunEnv) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Município de envio CT-e (IBGE)' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Município de envio CT-e (IBGE)' deve ser preenchido.")
                        End If
                    End If

                    ' A name without its code, or a code without its name, fails at whichever of
                    ' the two is blank first in this order.
                    Dim xMunEnv As String = DBUSer.GetValue("U_xMunEnv", i).Trim
                    If String.IsNullOrEmpty(xMunEnv) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Nome Município de envio CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Nome Município de envio CT-e' deve ser preenchido.")
                        End If
                    End If
                    ' The sending state is checked after the municipality code and name, so it is
                    ' reported only when both of those are filled.
                    Dim UFEnv As String = DBUSer.GetValue("U_UFEnv", i).Trim
                    If String.IsNullOrEmpty(UFEnv) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'UF de envio do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'UF de envio do CT-e' deve ser preenchido.")
                        End If
                    End If
                    ' The emission software and its process version are independent checks. Either
                    ' one blank stops validation at that field.
                    Dim procEmi As String = DBUSer.GetValue("U_procEmi", i).Trim
                    If String.IsNullOrEmpty(procEmi) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Software de emissão do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Software de emissão do CT-e' deve ser preenchido.")
                        End If
                    End If

                    ' The version is plain text here, and no version number is compared against
                    ' CteVersion.
                    Dim verProc As String = DBUSer.GetValue("U_verProc", i).Trim
                    If String.IsNullOrEmpty(verProc) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Versão do processo de emissão' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Versão do processo de emissão' deve ser preenchido.")
                        End If
                    End If

                    ' The modal is required here only as non-blank text. None of the per-screen
                    ' checks below depend on its value.
                    Dim modal As String = DBUSer.GetValue("U_modal", i).Trim
                    If String.IsNullOrEmpty(modal) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Modal' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Modal' deve ser preenchido.")
                        End If
                    End If

                    ' The service type is checked for presence only, in the same pattern as the
                    ' fields above.
                    Dim tpServ As String = DBUSer.GetValue("U_tpServ", i).Trim
                    If String.IsNullOrEmpty(tpServ) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Tipo do Serviço' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Tipo do Serviço' deve ser preenchido.")
                        End If
                    End If

                    ' On the identification screens a blank CT-e type stops validation here. The
                    ' financial tab reads this same column again to pick its extra fields.
                    Dim tpCTe As String = DBUSer.GetValue("U_tpCTe", i).Trim
                    If String.IsNullOrEmpty(tpCTe) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Tipo do CT-e' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Tipo do CT-e' deve ser preenchido.")
                        End If
                    End If

                    ' The start-of-service municipality code, name and state mirror the
                    ' end-of-service trio that is checked on the commercial data screens.
                    Dim cMunIni As String = DBUSer.GetValue("U_cMunIni", i).Trim
                    If String.IsNullOrEmpty(cMunIni) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Mun. início prestação (IBGE)' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Mun. início prestação (IBGE)' deve ser preenchido.")
                        End If
                    End If
                    ' As with the sending municipality, the name is not matched against the code.
                    Dim xMunIni As String = DBUSer.GetValue("U_xMunIni", i).Trim
                    If String.IsNullOrEmpty(xMunIni) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Nome do Mun. início prestação' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Nome do Mun. início prestação' deve ser preenchido.")
                        End If
                    End If
                    ' This is the last check for the identification screens. A row that reaches
                    ' past it has passed every field in this group.
                    Dim UFIni As String = DBUSer.GetValue("U_UFIni", i).Trim
                    If String.IsNullOrEmpty(UFIni) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'UF do início da prestação' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'UF do início da prestação' deve ser preenchido.")
                        End If
                    End If
                End If

                'Encaixa ide validate para aba financeiro de emissão de CTeOS
                If Tela = "AGLCTeFrFinEmi" Then

                    ' On the financial tab the CT-e type decides which extra fields are required.
                    ' An empty type raises no error here, because the type itself is only enforced
                    ' by the identification screen check above.
                    Dim tpCTe As String = DBUSer.GetValue("U_tpCTe", i).Trim
                    ' The type is compared as a trimmed string, so " 1 " matches "1", but "01"
                    ' matches none of the branches and needs nothing further.
                    If Not String.IsNullOrEmpty(tpCTe) Then
                        ' Types "0" and "3" need the predominant product. Any non-empty type
                        ' outside "0" to "3" needs nothing further.
                        If tpCTe = "0" Or tpCTe = "3" Then
                            ' Example: a row with U_tpCTe = "3" and a blank predominant product
                            ' raises this error. With U_tpCTe = "1" this column is never read.
                            Dim proPred As String = DBUSer.GetValue("U_proPred", i).Trim
                            If String.IsNullOrEmpty(proPred) Then
                                If DBUSer.Size > 1 Then
                                    Throw New Exception($"Campo do cadastro de 'Informações da carga', 'Produto predominante' na linha {i + 1} deve ser preenchido.")
                                Else
                                    Throw New Exception($"Campo do cadastro de 'Informações da carga', 'Produto predominante' deve ser preenchido.")
                                End If
                            End If
                        ElseIf tpCTe = "1" Then
                            ' The column is U_chCteComp, without the trailing l of the local name,
                            ' and it must match the user table field.
                            Dim chCteCompl As String = DBUSer.GetValue("U_chCteComp", i).Trim
                            ' Only presence is tested. The length and format of the complemented
                            ' CT-e key are not verified.
                            If String.IsNullOrEmpty(chCteCompl) Then
                                If DBUSer.Size > 1 Then
                                    Throw New Exception($"Campo do cadastro de 'CT-e de complemento', 'Chave do CT-e complementado' na linha {i + 1} deve ser preenchido.")
                                Else
                                    Throw New Exception($"Campo do cadastro de 'CT-e de complemento', 'Chave do CT-e complementado' deve ser preenchido.")
                                End If
                            End If
                        ElseIf tpCTe = "2" Then
                            ' Type "2" needs two fields: the key of the CT-e being annulled and
                            ' the issue date of the taker's declaration, checked in that order.
                            Dim chCteAnu As String = DBUSer.GetValue("U_chCteAnu", i).Trim
                            ' The annulled CT-e key is checked first. A row missing both fields
                            ' reports only the key until the key is filled in.
                            If String.IsNullOrEmpty(chCteAnu) Then
                                If DBUSer.Size > 1 Then
                                    Throw New Exception($"Campo do cadastro de 'CT-e de anulação', 'Chave do CT-e a ser anulado' na linha {i + 1} deve ser preenchido.")
                                Else
                                    Throw New Exception($"Campo do cadastro de 'CT-e de anulação', 'Chave do CT-e a ser anulado' deve ser preenchido.")
                                End If
                            End If
                            ' The declaration date is not parsed, so any non-blank text is
                            ' accepted as a date.
                            Dim dEmiDecAnu As String = DBUSer.GetValue("U_dEmiDecAnu", i).Trim
                            If String.IsNullOrEmpty(dEmiDecAnu) Then
                                If DBUSer.Size > 1 Then
                                    Throw New Exception($"Campo do cadastro de 'CT-e de anulação', 'Data emissão declaração tomador' na linha {i + 1} deve ser preenchido.")
                                Else
                                    Throw New Exception($"Campo do cadastro de 'CT-e de anulação', 'Data emissão declaração tomador' deve ser preenchido.")
                                End If
                            End If
                        End If
                    End If
                End If

                ' The end-of-service municipality code, name and state are required here rather
                ' than on the identification tab. This applies to both the CT-e and the CT-e OS
                ' commercial data screens.
                If Tela = "AGLCTeFrDadCom" OrElse Tela = "AGLCTeOsFrDadCom" Then

                    ' Every If block in the loop tests different screen ID strings, so a single
                    ' call enters at most one block per row. For that reason the end municipality
                    ' is never checked in the same call as the start municipality.
                    Dim cMunFim As String = DBUSer.GetValue("U_cMunFim", i).Trim
                    If String.IsNullOrEmpty(cMunFim) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Mun. término prestação (IBGE)' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Mun. término prestação (IBGE)' deve ser preenchido.")
                        End If
                    End If

                    ' The name is not compared with the code read just above.
                    Dim xMunFim As String = DBUSer.GetValue("U_xMunFim", i).Trim
                    If String.IsNullOrEmpty(xMunFim) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Nome Mun. término prestação' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Nome Mun. término prestação' deve ser preenchido.")
                        End If
                    End If

                    ' Reached only when both the end municipality code and its name are filled.
                    Dim UFFim As String = DBUSer.GetValue("U_UFFim", i).Trim
                    If String.IsNullOrEmpty(UFFim) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'UF do término da prestação' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'UF do término da prestação' deve ser preenchido.")
                        End If
                    End If
                End If

                ' Only the regular CT-e delivery screen is matched here, and no CT-e OS screen ID
                ' is listed for this check.
                If Tela = "AGLCTeFrEntRet" Then

                    ' The pick-up flag is tested only for non-blank text. Which option is stored
                    ' does not change the outcome.
                    Dim retira As String = DBUSer.GetValue("U_retira", i).Trim
                    If String.IsNullOrEmpty(retira) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Retira Aeroporto,Filial,Porto?' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Retira Aeroporto,Filial,Porto?' deve ser preenchido.")
                        End If
                    End If

                End If

                ' The service taker is required only on the CT-e parties screen.
                If Tela = "AGLCTeFrPNs" Then

                    ' The service taker field is only required to be non-blank. Its value does not
                    ' bring any party fields into the check.
                    Dim toma As String = DBUSer.GetValue("U_toma", i).Trim
                    If String.IsNullOrEmpty(toma) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo 'Tomador do Serviço' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo 'Tomador do Serviço' deve ser preenchido.")
                        End If
                    End If
                End If

                ' Only emptiness is tested, so any non-blank text passes, including a zero amount.
                If Tela = "AGLCTeFrSerImp" OrElse Tela = "AGLCTeOsFrSerImp" Then

                    ' The total service value is not parsed as a number. Text such as "0,00" or
                    ' "abc" passes, because only blank values fail.
                    Dim vTPrest As String = DBUSer.GetValue("U_vTPrest", i).Trim
                    If String.IsNullOrEmpty(vTPrest) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'Serviços e Impostos', 'Valor Total Prestação Serviço' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'Serviços e Impostos', 'Valor Total Prestação Serviço' deve ser preenchido.")
                        End If
                    End If

                    ' The amount to receive is checked independently of the total. Nothing
                    ' requires it to be less than or equal to the total service value, so a row
                    ' with a total of 100 and an amount to receive of 500 passes.
                    Dim vRec As String = DBUSer.GetValue("U_vRec", i).Trim
                    If String.IsNullOrEmpty(vRec) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception($"Campo do cadastro de 'Serviços e Impostos', 'Valor a Receber' na linha {i + 1} deve ser preenchido.")
                        Else
                            Throw New Exception($"Campo do cadastro de 'Serviços e Impostos', 'Valor a Receber' deve ser preenchido.")
                        End If
                    End If
                End If


            Next
        Else
            ' Raised for every screen when the data source has no rows, whatever Tela is.
            Throw New Exception("Nenhum registro informado para 'Identificação do CT-e'.")
        End If
    End Sub


End Class
End Namespace
