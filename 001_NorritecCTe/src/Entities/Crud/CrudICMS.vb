' Validates the rows of an ICMS user-table data source and throws an exception with a Portuguese
' message at the first blank required field. CrudICMS forwards its constructor arguments to
' CrudUserTable and adds Validate. On each row of DBUSer, in order, Validate checks U_CST and then
' the document key fields U_DocEntry and U_ObjType.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud

    Public Class CrudICMS
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Returns only if there is at least one row and each row has all three fields non-blank
        ''' after trimming.
        ''' </summary>
        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' An empty data source fails before any field is read.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'ICMS'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' CST
                    Value = DBUSer.GetValue("U_CST", Row).Trim
                    ' Trim comes before the test, so whitespace alone counts as blank.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'ICMS', 'CST' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'ICMS', 'CST' deve ser preenchido.")
                        End If
                    End If
                    ' ICMS_DOCENTRY
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'ICMS', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'ICMS', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ICMS_OBJTYPE
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'ICMS', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'ICMS', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
