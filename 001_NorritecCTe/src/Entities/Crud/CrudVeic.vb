' Checks the rows of a vehicle user-table data source before they are used, so that each row has
' every required field filled in. The class takes its data source, field map and company
' connection from its caller and passes them to the shared user-table base class. Validate reads
' each row through the inherited DBUSer source and throws on the first problem it finds, so a
' caller learns of only one error per call. A call that returns normally means every row passed
' every check.
Namespace Entities.Crud

    ''' <summary>
    ''' A user-table wrapper whose only own behaviour is the presence check in Validate; all other
    ''' behaviour comes from CrudUserTable.
    ''' </summary>
    Public Class CrudVeic : Inherits [Interface].CrudUserTable

        ''' <summary>
        ''' Forwards all three arguments to the base constructor unchanged, so DBUSer must already
        ''' be bound to the vehicle table before Validate is called.
        ''' </summary>
        Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Signals failure only by throwing an Exception whose message is in Portuguese and meant
        ''' for the end user. It checks only that values are present after trimming, never their
        ''' format or range.
        ''' </summary>
        Public Sub Validate()
            ' An empty data source is rejected outright, because the loop below would otherwise
            ' run zero times and let an empty grid pass.
            If Me.DBUSer.Size = 0 Then
                Throw New Exception($"Nenhum registro informado para 'Veículos do CT-e'.")
            End If
            ' Rows are checked in order and fields in a fixed order within each row, so the first
            ' empty field of the lowest-numbered row decides which message is shown.
            For i = 0 To Me.DBUSer.Size - 1
                ' Trim makes a value made only of spaces count as empty, the same as a blank cell.
                Dim RENAVAM As String = Me.DBUSer.GetValue("U_RENAVAM", i).Trim
                If String.IsNullOrEmpty(RENAVAM) Then
                    ' The row number appears in the message only when there is more than one row.
                    ' It is i + 1, so it matches the 1-based rows the user sees; for example, an
                    ' empty plate on the second of three rows gives "na linha 2", while a
                    ' single-row source gives the message with no line number.
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'RENAVAM do veículo ' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'RENAVAM do veículo ' deve ser preenchido.")
                    End If
                End If
                Dim placa As String = Me.DBUSer.GetValue("U_placa", i).Trim
                If String.IsNullOrEmpty(placa) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Placa do veículo ' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Placa do veículo ' deve ser preenchido.")
                    End If
                End If
                ' Tara and both capacity fields are read as strings and tested only for emptiness,
                ' so any non-blank text passes here.
                Dim tara As String = Me.DBUSer.GetValue("U_tara", i).Trim
                If String.IsNullOrEmpty(tara) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tara em KG' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tara em KG' deve ser preenchido.")
                    End If
                End If
                Dim capKG As String = Me.DBUSer.GetValue("U_capKG", i).Trim
                If String.IsNullOrEmpty(capKG) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Capacidade em KG' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Capacidade em KG' deve ser preenchido.")
                    End If
                End If
                Dim capM3 As String = Me.DBUSer.GetValue("U_capM3", i).Trim
                If String.IsNullOrEmpty(capM3) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Capacidade em M3' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Capacidade em M3' deve ser preenchido.")
                    End If
                End If
                Dim tpProp As String = Me.DBUSer.GetValue("U_tpProp", i).Trim
                If String.IsNullOrEmpty(tpProp) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Propriedade de veículo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Propriedade de veículo' deve ser preenchido.")
                    End If
                End If
                Dim tpVeic As String = Me.DBUSer.GetValue("U_tpVeic", i).Trim
                If String.IsNullOrEmpty(tpVeic) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de veículo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de veículo' deve ser preenchido.")
                    End If
                End If
                Dim tpRod As String = Me.DBUSer.GetValue("U_tpRod", i).Trim
                If String.IsNullOrEmpty(tpRod) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Rodado' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Rodado' deve ser preenchido.")
                    End If
                End If
                Dim tpCar As String = Me.DBUSer.GetValue("U_tpCar", i).Trim
                If String.IsNullOrEmpty(tpCar) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Carroceria' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo de Carroceria' deve ser preenchido.")
                    End If
                End If
                Dim UF As String = Me.DBUSer.GetValue("U_UF", i).Trim
                If String.IsNullOrEmpty(UF) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'UF do licenciamento' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'UF do licenciamento' deve ser preenchido.")
                    End If
                End If

                ' CNPJ and CPF are read together because the rule is "exactly one of the two". The
                ' two If blocks below cover the "neither" and the "both" cases.
                Dim CNPJ As String = Me.DBUSer.GetValue("U_CNPJ", i).Trim
                Dim CPF As String = Me.DBUSer.GetValue("U_CPF", i).Trim
                ' Fails when both are blank after trimming; a row that has only one of them filled
                ' goes on to the next check.
                If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'CNPJ ou CPF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'CNPJ ou CPF' deve ser preenchido.")
                    End If
                End If
                ' Fails when both are filled, so a row must name the owner through one document
                ' only. With a CNPJ set and CPF blank, neither this check nor the one above
                ' throws.
                If Not String.IsNullOrEmpty(CNPJ) And Not String.IsNullOrEmpty(CPF) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {i + 1} do cadastro de 'Veículos do CT-e'.")
                    Else
                        Throw New Exception($"Preencher somente 'CPF ou CNPJ' do cadastro de 'Veículos do CT-e'.")
                    End If
                End If
                ' From here on the fields describe the owner, and each one is still required for
                ' every row, whatever the CNPJ/CPF choice was.
                Dim RNTRC As String = Me.DBUSer.GetValue("U_RNTRC", i).Trim
                If String.IsNullOrEmpty(RNTRC) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'RNTRC do proprietário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'RNTRC do proprietário' deve ser preenchido.")
                    End If
                End If
                Dim xNome As String = Me.DBUSer.GetValue("U_xNome", i).Trim
                If String.IsNullOrEmpty(xNome) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'RS ou Nome do proprietário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'RS ou Nome do proprietário' deve ser preenchido.")
                    End If
                End If
                Dim IE As String = Me.DBUSer.GetValue("U_IE", i).Trim
                If String.IsNullOrEmpty(IE) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'IE do proprietário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'IE do proprietário' deve ser preenchido.")
                    End If
                End If
                Dim UFP As String = Me.DBUSer.GetValue("U_UFP", i).Trim
                If String.IsNullOrEmpty(UFP) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'UF do proprietário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'UF do proprietário' deve ser preenchido.")
                    End If
                End If
                Dim tpPropi As String = Me.DBUSer.GetValue("U_tpPropi", i).Trim
                If String.IsNullOrEmpty(tpPropi) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'Tipo de proprietário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e'', 'Tipo de proprietário' deve ser preenchido.")
                    End If
                End If
                ' U_DocEntry and U_ObjType link the row to a document and are checked last. A row
                ' whose other fields are all filled still fails if this link is blank.
                Dim DocEnty As String = Me.DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(DocEnty) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Numerador NF' deve ser preenchido.")
                    End If
                End If
                ' This is the final check of a row. If it passes, the loop moves on to the next
                ' row, and the method returns only after every row has passed.
                Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(ObjType) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos do CT-e', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next
        End Sub

    End Class
End Namespace
