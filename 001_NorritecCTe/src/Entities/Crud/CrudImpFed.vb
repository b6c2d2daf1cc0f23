' Validates the rows of a federal-tax user-table data source. It checks only the document key
' fields U_DocEntry and U_ObjType on each row and throws an exception with a Portuguese message at
' the first blank one. The constructor passes its arguments to CrudUserTable, and Validate walks
' DBUSer in row order.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudImpFed
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' Zero rows is rejected with its own message.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para Impostos Federais.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' Whitespace-only counts as blank because of the Trim, and the one-based line
                    ' number appears only when there are several rows.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Impostos Federais', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Impostos Federais', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Impostos Federais', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Impostos Federais', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
