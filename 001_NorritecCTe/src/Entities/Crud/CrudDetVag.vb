' Validate checks the wagon rows in the inherited DBUSer data source before the caller goes on,
' and throws on the first blank required value. The constructor only forwards the data source,
' field map and company to CrudUserTable. Each row must have U_nVag, U_pesoR, U_pesoBC, U_DocEntry
' and U_ObjType filled, tested in that order. Validate reads values and throws; it writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudDetVag
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source is rejected before any row is read. After that, the first failing field
    ''' of the first failing row is the only error raised.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Detalhes dos Vagões'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1

            ' Trim makes whitespace count as empty. The message gives the row as index + 1 when
            ' there is more than one row, so an empty U_nVag at index 1 of 3 reads "na linha 2".
            Dim Valor As String = DBUSer.GetValue("U_nVag", index).Trim
            If String.IsNullOrEmpty(Valor) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Detalhes dos Vagões', 'Nº de Identificação do vagão' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Detalhes dos Vagões', 'Nº de Identificação do vagão' deve ser preenchido.")
                End If
            End If
            ' The weight fields are tested only for presence. Any non-blank text passes here,
            ' including "0", and no number is parsed.
            Dim Valor1 As String = DBUSer.GetValue("U_pesoR", index).Trim
            If String.IsNullOrEmpty(Valor1) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Detalhes dos Vagões', 'Peso Real em Toneladas' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Detalhes dos Vagões', 'Peso Real em Toneladas' deve ser preenchido.")
                End If
            End If
            ' U_pesoBC is checked separately from U_pesoR, so a row needs both weights even when
            ' they are equal.
            Dim Valor2 As String = DBUSer.GetValue("U_pesoBC", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Detalhes dos Vagões', 'Peso BC de Frete em Toneladas' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Detalhes dos Vagões', 'Peso BC de Frete em Toneladas' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Detalhes dos Vagões', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Detalhes dos Vagões', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            ' U_ObjType is tested last. A row missing both weights and U_ObjType reports only the
            ' 'Peso Real em Toneladas' error.
            Dim Valor4 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor4) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Detalhes dos Vagões', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Detalhes dos Vagões', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub
End Class
End Namespace
