' Checks that every row of the "transported vehicles" user-table data source has each required
' field filled in before the data is used. The constructor passes its data source, field map and
' company connection to the shared user-table base class. Validate walks the inherited DBUSer rows
' in order and throws on the first blank field, with the same message rules as the other vehicle
' validator.
Namespace Entities.Crud

    ''' <summary>
    ''' Adds only the presence check in Validate; storage and other table behaviour come from
    ''' CrudUserTable.
    ''' </summary>
    Public Class CrudVeicNovos : Inherits [Interface].CrudUserTable

        Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Returns normally only when there is at least one row and each row has all eight fields
        ''' non-blank after trimming. Otherwise it throws one Exception with a message for the user.
        ''' </summary>
        Public Sub Validate()
            ' Zero rows is an error in its own right, since the loop would otherwise accept an
            ' empty source without checking anything.
            If Me.DBUSer.Size = 0 Then
                Throw New Exception($"Nenhum registro informado para 'Veículos transportados'.")
            End If
            ' The first failing field of the earliest failing row stops validation, so later
            ' problems show up only on later calls.
            For i = 0 To Me.DBUSer.Size - 1
                Dim chassi As String = Me.DBUSer.GetValue("U_chassi", i).Trim
                If String.IsNullOrEmpty(chassi) Then
                    ' The row number (i + 1, counted from 1) is added only when there are several
                    ' rows. For example, a blank chassis on row 3 of 4 names "linha 3", while on a
                    ' single row it names no line.
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Chassi do veículo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Chassi do veículo' deve ser preenchido.")
                    End If
                End If
                Dim cCor As String = Me.DBUSer.GetValue("U_cCor", i).Trim
                If String.IsNullOrEmpty(cCor) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Cor do veículo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Cor do veículo' deve ser preenchido.")
                    End If
                End If
                Dim xCor As String = Me.DBUSer.GetValue("U_xCor", i).Trim
                If String.IsNullOrEmpty(xCor) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Descrição da cor' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Descrição da cor' deve ser preenchido.")
                    End If
                End If
                Dim cMod As String = Me.DBUSer.GetValue("U_cMod", i).Trim
                If String.IsNullOrEmpty(cMod) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Código Marca Modelo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Código Marca Modelo' deve ser preenchido.")
                    End If
                End If
                ' Unit value and freight are tested only for being non-blank, not parsed as
                ' numbers, so any non-blank text passes.
                Dim vUnit As String = Me.DBUSer.GetValue("U_vUnit", i).Trim
                If String.IsNullOrEmpty(vUnit) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Valor Unitário do Veículo' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Valor Unitário do Veículo' deve ser preenchido.")
                    End If
                End If
                Dim vFrete As String = Me.DBUSer.GetValue("U_vFrete", i).Trim
                If String.IsNullOrEmpty(vFrete) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Frete Unitário' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Frete Unitário' deve ser preenchido.")
                    End If
                End If
                ' The document link fields are required on every row, the same as in the other
                ' vehicle table.
                Dim DocEnty As String = Me.DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(DocEnty) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Numerador NF' deve ser preenchido.")
                    End If
                End If
                Dim ObjType As String = Me.DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(ObjType) Then
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception($"Campo do cadastro de 'Veículos transportados', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next
        End Sub

    End Class
End Namespace
