Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
''' <summary>
''' Checks value component rows. Name, value, number, document entry and type must be filled, and
''' the number must not be zero.
''' </summary>
Public Class CrudComp
    Inherits CrudUserTable

    ''' <summary>
    ''' Hands the data source, field map and company straight to CrudUserTable. Validate reads
    ''' DBUSer, which this class does not declare itself.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' Walks the rows in order and, within each row, checks the fields in a fixed order: name,
    ''' value, number, document entry, type. It stops at the first failing field by throwing.
    ''' Nothing is returned, so a call that completes means every row passed every check.
    ''' </summary>
    Public Sub Validate()

        ' An empty table throws, so at least one component row is required.
        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Componentes do valor prestação'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1
            ' Trimming happens before the empty test, so a name made only of spaces counts as
            ' missing.
            Dim Valor As String = DBUSer.GetValue("U_xNome", index).Trim
            If String.IsNullOrEmpty(Valor) Then
                ' The row number is added to the message only when the table holds more than one
                ' row. With a single row, the message names the field alone.
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Nome do componente' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Nome do componente' deve ser preenchido.")
                End If
            End If
            ' The value is only tested for presence, so "0" or non-numeric text passes here.
            Dim Valor1 As String = DBUSer.GetValue("U_vComp", index).Trim
            If String.IsNullOrEmpty(Valor1) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Valor do componente' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Valor do componente' deve ser preenchido.")
                End If
            End If
            ' A blank number and a number of exactly "0" raise identical messages, so the text
            ' alone does not say which of the two checks failed.
            Dim Valor2 As String = DBUSer.GetValue("U_nComp", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Numero do componente' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Numero do componente' deve ser preenchido.")
                End If
            Else
                ' Zero is treated as not filled and gives the same message as a blank number. Only
                ' the exact text "0" after trimming is matched, so "00" passes.
                If Valor2 = "0" Then
                    If DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Numero do componente' na linha {(index + 1)} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Numero do componente' deve ser preenchido.")
                    End If
                End If
            End If
            ' These last two fields appear in messages as 'Numerador NF' and 'Tipo NF'. Both are
            ' tested only for presence, with no lookup of an existing document here.
            Dim Valor3 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            ' Because each check throws, a row with several empty fields reports only the first
            ' one in the check order. For example, a row missing both the value and the type
            ' reports only the value.
            Dim Valor4 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor4) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Componentes do valor prestação', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Componentes do valor prestação', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub
End Class
End Namespace
