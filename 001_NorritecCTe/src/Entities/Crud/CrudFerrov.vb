' Checks the rows of a user-table data source for a rail-transport section and throws an exception
' with a Portuguese message at the first blank required field. CrudFerrov passes its data source,
' field map and company to CrudUserTable and adds Validate, which reads each row through
' DBUSer.GetValue. Rows are checked in order, and the fields within a row in a fixed order, so the
' message names the earliest gap. Nothing is returned on success and no data is changed.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud

    ''' <summary>
    ''' Adds row-level validation on top of CrudUserTable; DBUSer is the data source handed to the
    ''' base constructor.
    ''' </summary>
    Public Class CrudFerrov
        Inherits CrudUserTable

        ''' <summary>
        ''' The three arguments are forwarded unchanged to the base class.
        ''' </summary>
        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Returns normally only when the data source holds at least one row and each row has all
        ''' seven fields non-blank after trimming; otherwise it throws on the first failure.
        ''' </summary>
        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' An empty data source is rejected outright, so zero rows can never pass validation.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Modal Ferroviário'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' TipoTrafego
                    Value = DBUSer.GetValue("U_tpTraf", Row).Trim
                    ' Trim runs before the test, so a value made only of spaces counts as missing.
                    If String.IsNullOrEmpty(Value) Then
                        ' The line number is shown only when there are several rows. A blank in
                        ' the second of three rows reads "na linha 2", while a single-row source
                        ' gets the message without a line.
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Tipo de Tráfego' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Tipo de Tráfego' deve ser preenchido.")
                        End If
                    End If
                    ' Fluxo ferroviário
                    Value = DBUSer.GetValue("U_fluxo", Row).Trim
                    ' The same blank check, with the same line-number rule, repeats for each
                    ' remaining field in this fixed order.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Fluxo Ferroviário' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Fluxo Ferroviário' deve ser preenchido.")
                        End If
                    End If
                    ' Valor do Frete
                    Value = DBUSer.GetValue("U_vFrete", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Valor do Frete' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Valor do Frete' deve ser preenchido.")
                        End If
                    End If
                    ' Responsável pelo Faturamento
                    Value = DBUSer.GetValue("U_respFat", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Responsável pelo Faturamento' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Responsável pelo Faturamento' deve ser preenchido.")
                        End If
                    End If
                    ' Ferrovia Emitente CTe
                    Value = DBUSer.GetValue("U_ferrEmi", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Ferrovia Emitente do CTe' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Ferrovia Emitente do CTe' deve ser preenchido.")
                        End If
                    End If
                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' The document key fields U_DocEntry and U_ObjType come last, so a row with
                    ' several gaps reports a section field first.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Modal Ferroviário', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Modal Ferroviário', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
