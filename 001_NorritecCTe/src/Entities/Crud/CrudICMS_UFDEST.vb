' Validates the rows of a user-table data source for ICMS UFDEST. On each row it requires only the
' document key fields U_DocEntry and U_ObjType, and it throws an exception with a Portuguese
' message at the first blank one. The constructor forwards its arguments to CrudUserTable, and
' Validate reads DBUSer row by row.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud

    Public Class CrudICMS_UFDEST
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' An empty data source fails before any field is read.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'ICMS UFDEST'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' ICMSUFDE_DOCENTRY
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'ICMS UFDEST', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'ICMS UFDEST', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ICMSUFDE_OBJTYPE
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'ICMS UFDEST', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'ICMS UFDEST', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
