' Validates the rows of a user-table data source for delivery-failure information and throws an
' exception with a Portuguese message at the first missing required field. The constructor
' forwards its arguments to CrudUserTable, and Validate walks DBUSer row by row. The reason type
' U_tpMotivo is read first and kept, because the justification U_xJustMotivo is required only when
' that reason is exactly "4". Date, time and the document key fields are required on every row.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudInfInsuc
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' Holds the current row's reason type for the justification check.
            Dim ValueMotivo As String
            ' A source with no rows is itself an error.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Insucesso de entrega'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' Tipo de Motivo
                    Value = DBUSer.GetValue("U_tpMotivo", Row).Trim
                    ' A blank reason throws here, so ValueMotivo is always set for this row before
                    ' it is compared below.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', 'Motivo do Insucesso' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', 'Motivo do Insucesso' deve ser preenchido.")
                        End If
                    Else
                        ValueMotivo = Value
                    End If

                    ' xJustMotivo
                    Value = DBUSer.GetValue("U_xJustMotivo", Row).Trim
                    ' The comparison is a plain string match on the trimmed value, so "4" requires
                    ' a justification while "04" or "4.0" do not. Any other reason lets
                    ' U_xJustMotivo stay blank.
                    If String.IsNullOrEmpty(Value) And ValueMotivo = "4" Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', 'Justificativa' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', 'Justificativa' deve ser preenchido.")
                        End If
                    End If

                    ' Data tentativa entrega
                    Value = DBUSer.GetValue("U_DtTentativaEntrega", Row).Trim
                    ' The date is checked only for being non-blank; its format is not examined
                    ' here.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', Data da tentativa na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', Data da tentativa deve ser preenchido.")
                        End If
                    End If

                    ' Hora tentativa entrega
                    Value = DBUSer.GetValue("U_HrTentativaEntrega", Row).Trim
                    ' The time likewise only has to be non-blank.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', Hora da tentativa na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', Hora da tentativa deve ser preenchido.")
                        End If
                    End If

                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' The document key fields are checked last, so a row with several gaps reports
                    ' the earliest one in this order.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Insucesso de entrega', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Insucesso de entrega', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
