' Validates the rows of a user-table data source listing passage points and throws an exception
' with a Portuguese message at the first blank required field. The constructor forwards its
' arguments to CrudUserTable. Validate walks DBUSer in row order and checks U_xUFPer, U_DocEntry
' and U_ObjType on each row. The message for empty input names the section, but the field messages
' name only the field.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudPercu
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Completes normally only when there is at least one row and each row has all three fields
        ''' non-blank.
        ''' </summary>
        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' xUFPer
                    Value = DBUSer.GetValue("U_xUFPer", Row).Trim
                    ' The value is trimmed first, so spaces alone are blank. The line number is
                    ' one-based and shown only when there are several rows.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo 'Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Passagem' deve ser preenchido.")
                        End If
                    End If
                    'U_DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' The document key fields are checked after the passage point, in this order.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    'U_ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
