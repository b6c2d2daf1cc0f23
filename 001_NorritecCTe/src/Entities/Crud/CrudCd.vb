' Validate checks the certificate rows in the inherited DBUSer data source before the caller goes
' on, throwing on the first blank required value. The constructor only forwards the data source,
' field map and company to CrudUserTable. Each row needs five fields, tested in this order: U_NS,
' U_Apelido, U_Senha, U_CD and U_InstId. Validate reads values and throws; it writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.CRUD
Public Class CrudCd
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' A normal return means Size is at least 1 and every row has all five fields non-blank after
    ''' trimming. The first failure ends the whole check.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Certificados Digitais'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1
            ' The line number is index + 1 and is shown only when there is more than one row. For
            ' example, an empty U_NS at index 2 of 4 rows gives "na linha 3".
            Dim Valor As String = DBUSer.GetValue("U_NS", index).Trim
            If String.IsNullOrEmpty(Valor) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Certificados Digitais', 'Nº Série CD' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Certificados Digitais', 'Nº Série CD' deve ser preenchido.")
                End If
            End If
            Dim Valor1 As String = DBUSer.GetValue("U_Apelido", index).Trim
            If String.IsNullOrEmpty(Valor1) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Certificados Digitais', 'Apelido' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Certificados Digitais', 'Apelido' deve ser preenchido.")
                End If
            End If
            ' U_Senha is tested only for presence after Trim. Its content is not otherwise looked
            ' at here.
            Dim Valor2 As String = DBUSer.GetValue("U_Senha", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Certificados Digitais', 'Senha' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Certificados Digitais', 'Senha' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_CD", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Certificados Digitais', 'Conteúdo do CD' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Certificados Digitais', 'Conteúdo do CD' deve ser preenchido.")
                End If
            End If
            ' U_InstId is tested last. A row missing both U_NS and U_InstId reports only the 'Nº
            ' Série CD' error.
            Dim Valor4 As String = DBUSer.GetValue("U_InstId", index).Trim
            If String.IsNullOrEmpty(Valor4) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Certificados Digitais', 'Nº da instalação SAP' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Certificados Digitais', 'Nº da instalação SAP' deve ser preenchido.")
                End If
            End If

        Next
    End Sub
End Class
End Namespace
