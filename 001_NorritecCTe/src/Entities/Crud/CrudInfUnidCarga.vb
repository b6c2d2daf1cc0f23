' Requires every row of the 'Unidades de Carga' user-table data source to have its five values
' filled, and raises an exception with a Portuguese message at the first gap. The constructor just
' forwards the data source, field map and company connection to CrudUserTable. Validate reads the
' inherited DBUSer afterwards, so the data source must already hold the rows when Validate is
' called.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudInfUnidCarga
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source is rejected outright, so at least one row is required. Each row is then
    ''' checked for type, identification, fiscal document code, document model and transport unit
    ''' code, in that order. Values are trimmed, so whitespace alone fails.
    ''' </summary>
    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Unidades de Carga'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim tpUnidCarga As String = DBUSer.GetValue("U_tpUnidCarga", i).Trim
                If String.IsNullOrEmpty(tpUnidCarga) Then
                    ' With one row the message leaves out the position; with several it names the
                    ' row as index plus one, so index 0 of two rows reads 'linha 1'.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Carga', 'Tipo da Unidade de Carga' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Carga', 'Tipo da Unidade de Carga' deve ser preenchido.")
                    End If
                End If
                Dim idUnidCarga As String = DBUSer.GetValue("U_idUnidCarga", i).Trim
                If String.IsNullOrEmpty(idUnidCarga) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Carga', 'Identificação Unidade de Carga' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Carga', 'Identificação Unidade de Carga' deve ser preenchido.")
                    End If
                End If
                Dim codeDoc As String = DBUSer.GetValue("U_CodeDoc", i).Trim
                If String.IsNullOrEmpty(codeDoc) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Carga', 'Código documento fiscal' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Carga', 'Código documento fiscal' deve ser preenchido.")
                    End If
                End If
                Dim modDoc As String = DBUSer.GetValue("U_ModDoc", i).Trim
                If String.IsNullOrEmpty(modDoc) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Carga', 'Modelo documento' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Carga', 'Modelo documento' deve ser preenchido.")
                    End If
                End If
                ' The transport unit code is the last check of a row, so a blank code is reported
                ' only once the four earlier values are present.
                Dim codeUT As String = DBUSer.GetValue("U_CodeUT", i).Trim
                If String.IsNullOrEmpty(codeUT) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Carga', 'Código Unidade Transporte' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Carga', 'Código Unidade Transporte' deve ser preenchido.")
                    End If
                End If

            Next i
        End If
    End Sub

End Class
End Namespace
