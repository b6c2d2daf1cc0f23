' Validates the rows of the 'Modal Aquaviário' user table held by the CrudUserTable base, using
' the same fail-fast pattern as CrudAereo. An empty source is rejected first. Each row is then
' scanned for seven required fields in a fixed order, and the first blank one raises an exception.
' The message carries a one-based row number only when the source has more than one row.
Imports Norritec.CTE.Entities
Imports Norritec.CTE.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudAquav : Inherits CrudUserTable
    ''' <summary>
    ''' Passes its arguments unchanged to CrudUserTable and stores nothing locally.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub
    Public Sub Validate()
        ' Size 0 means there are no rows at all, and this is reported separately from a blank
        ' field.
        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Modal Aquaviário'.")
        End If
        ' The upper bound Size - 1 visits each zero-based row once. For a one-row source the loop
        ' runs only with index 0.
        For DBUSerNum As Integer = 0 To DBUSer.Size - 1
            ' The message label for U_vPrest is 'Valor BC do AFRMM', so the field name and label
            ' differ. Keep them paired if either one changes.
            Dim U_vPrest As String = DBUSer.GetValue("U_vPrest", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_vPrest) Then
                ' Example: with three rows and a blank U_vPrest at index 1, the message names
                ' 'linha 2'. With one row, the line number is omitted.
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Valor BC do AFRMM' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Valor BC do AFRMM' deve ser preenchido.")
                End If
            End If
            ' U_vAFRMM
            Dim U_vAFRMM As String = DBUSer.GetValue("U_vAFRMM", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_vAFRMM) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Valor do AFRMM' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Valor do AFRMM' deve ser preenchido.")
                End If
            End If
            ' U_xNavio
            Dim U_xNavio As String = DBUSer.GetValue("U_xNavio", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_xNavio) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Identificação do Navio ' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Identificação do Navio ' deve ser preenchido.")
                End If
            End If
            ' U_direc
            Dim U_direc As String = DBUSer.GetValue("U_direc", DBUSerNum).Trim
            ' Only emptiness after Trim is tested. U_direc and the other fields are not compared
            ' against any list of allowed values.
            If String.IsNullOrEmpty(U_direc) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Direção' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Direção' deve ser preenchido.")
                End If
            End If
            ' U_irin
            Dim U_irin As String = DBUSer.GetValue("U_irin", DBUSerNum).Trim
            ' A row missing both U_irin and U_DocEntry reports only U_irin, because checking stops
            ' at the first blank field.
            If String.IsNullOrEmpty(U_irin) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Irin do navio' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Irin do navio' deve ser preenchido.")
                End If
            End If
            ' U_DocEntry
            Dim U_DocEntry As String = DBUSer.GetValue("U_DocEntry", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_DocEntry) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Numerador NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            ' U_ObjType
            Dim U_ObjType As String = DBUSer.GetValue("U_ObjType", DBUSerNum).Trim
            If String.IsNullOrEmpty(U_ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Tipo NF' na linha {DBUSerNum + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Modal Aquaviário', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
