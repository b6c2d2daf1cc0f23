' Validates every row of the 'Modal Aéreo' user-table data source held by CrudUserTable, which
' this class extends without adding state of its own. Validate throws on the first problem it
' finds. It checks rows in order and, within each row, six fields in a fixed order, so a call
' reports at most one message.
Imports Norritec.CTE.Entities
Imports Norritec.CTE.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudAereo : Inherits CrudUserTable
    ''' <summary>
    ''' Hands the data source, field map and company connection straight to the base class. Validate
    ''' later reads DBUSer from there.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub
    Public Sub Validate()
        ' An empty data source is rejected outright instead of letting the loop pass with nothing
        ' to check.
        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Modal Aéreo'.")
        End If
        ' Rows are zero-based in the data source but reported one-based. For example, a blank
        ' value at index 2 of a three-row source yields 'na linha 3'.
        For DBUSerNum As Integer = 0 To DBUSer.Size - 1
            ' U_dPrevAereo
            Dim U_dPrevAereo As String = DBUSer.GetValue("U_dPrevAereo", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_dPrevAereo) Then
                ' With a single row the line number is left out of the message, since there is
                ' only one row it could refer to.
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Data prevista da entrega' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Data prevista da entrega' deve ser preenchido.")
                End If
            End If
            ' U_CL

            Dim U_CL As String = DBUSer.GetValue("U_CL", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_CL) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Classe' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Classe' deve ser preenchido.")
                End If
            End If
            ' U_vTar
            Dim U_vTar As String = DBUSer.GetValue("U_vTar", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_vTar) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Valor da Tarifa' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Valor da Tarifa' deve ser preenchido.")
                End If
            End If
            ' U_xDime
            Dim U_xDime As String = DBUSer.GetValue("U_xDime", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_xDime) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Dimensão' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Dimensão' deve ser preenchido.")
                End If
            End If
            ' U_DocEntry
            Dim U_DocEntry As String = DBUSer.GetValue("U_DocEntry", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_DocEntry) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Numerador NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            ' U_ObjType
            Dim U_ObjType As String = DBUSer.GetValue("U_ObjType", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Tipo NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aéreo', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
