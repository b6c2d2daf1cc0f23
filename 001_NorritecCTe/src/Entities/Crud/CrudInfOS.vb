' Validates the rows of a user-table data source for service-order information and throws an
' exception with a Portuguese message at the first blank required field. The constructor forwards
' its arguments to CrudUserTable. Validate walks DBUSer in row order and, on each row, checks the
' service description U_DescServ before the document key fields U_DocEntry and U_ObjType.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudInfOS
        Inherits CrudUserTable

        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Returns only for a non-empty data source whose rows all have the three fields filled.
        ''' </summary>
        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' Zero rows fails on its own.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Informações OS'.")
            Else
                For Row = 0 To DBUSer.Size - 1
                    ' DescServ
                    Value = DBUSer.GetValue("U_DescServ", Row).Trim
                    ' Trimming first means a description made only of spaces is rejected, and with
                    ' several rows the message gives the one-based line.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações OS', 'Descrição do Serviço Prestado' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações OS', 'Descrição do Serviço Prestado' deve ser preenchido.")
                        End If
                    End If
                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' The key fields come after the description, so a row missing both reports the
                    ' description.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações OS', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações OS', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações OS', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações OS', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
