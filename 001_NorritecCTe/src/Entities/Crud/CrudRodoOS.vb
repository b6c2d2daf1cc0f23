' Validates the rows of a user-table data source for road-transport service-order information and
' throws an exception with a Portuguese message at the first failed rule. The constructor forwards
' its arguments to CrudUserTable, and Validate walks DBUSer row by row. Two rules pair fields: at
' least one of U_TAF and U_NroRegEst must be filled, and U_CPF and U_CNPJ may not both be filled.
' The document key fields are then required on their own.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudRodoOS
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' Holds the second field of each pair.
            Dim Value2 As String
            ' An empty data source fails before any pair is examined.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Informações do modal Rodoviário OS'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    'TAF
                    Value = DBUSer.GetValue("U_TAF", Row).Trim
                    Value2 = DBUSer.GetValue("U_NroRegEst", Row).Trim
                    ' Fails only when both fields are blank after trimming; either one alone is
                    ' enough.
                    If String.IsNullOrEmpty(Value) And String.IsNullOrEmpty(Value2) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo 'TAF ou Número do Registro Estadual' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo 'TAF ou Número do Registro Estadual' deve ser preenchido.")
                        End If
                    End If

                    'CPF CNPJ
                    Value = DBUSer.GetValue("U_CPF", Row).Trim
                    Value2 = DBUSer.GetValue("U_CNPJ", Row).Trim
                    ' Throws only when CPF and CNPJ are both filled. One filled, or both blank,
                    ' passes this check.
                    If Not String.IsNullOrEmpty(Value) And Not String.IsNullOrEmpty(Value2) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Informar CPF ou CNPJ na linha {0} .", Row + 1))
                        Else
                            Throw New Exception("Informar CPF ou CNPJ.")
                        End If
                    End If
                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' Each row still needs its document key fields, whatever the pair checks
                    ' found.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações do modal Rodoviário OS', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário OS', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações do modal Rodoviário OS', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações do modal Rodoviário OS', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub
    End Class

End Namespace
