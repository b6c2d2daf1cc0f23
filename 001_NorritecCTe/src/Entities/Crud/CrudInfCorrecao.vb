' Validates correction-letter rows in a form data source and guards their removal by the status of
' the linked correction event. Validate requires a group, a field name, a new value and an event
' code in each row, and throws at the first gap. It passes each non-empty event code to
' CrudEvCCeCTe.ValidateCCeStatus, using the company from SubMain rather than the one given to the
' constructor. Remove runs the same status check on the first row's code before it calls the base
' removal.
Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudInfCorrecao
    Inherits CrudUserTable

    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception($"Nenhum registro informado para 'CC-e CT-e - Correções'.")
        End If


        ' Rows are checked in order, and within a row the fields are checked in the order below.
        ' The status check for a row runs only after its three text fields pass, and a failure in
        ' an earlier row hides any problems in later ones.
        For row As Integer = 0 To DBUSer.Size - 1

            Dim grupoAlterado As String = DBUSer.GetValue("U_grupoAlterado", row).Trim
            If String.IsNullOrEmpty(grupoAlterado) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Grupo alterado' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Grupo alterado' deve ser preenchido.")
                End If
            End If

            Dim campoAlterado As String = DBUSer.GetValue("U_campoAlterado", row).Trim
            If String.IsNullOrEmpty(campoAlterado) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Nome campo modificado' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Nome campo modificado' deve ser preenchido.")
                End If
            End If

            Dim valorAlterado As String = DBUSer.GetValue("U_valorAlterado", row).Trim
            If String.IsNullOrEmpty(valorAlterado) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Valor de alteração' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Valor de alteração' deve ser preenchido.")
                End If
            End If

            Dim CodeCCeCTe As String = DBUSer.GetValue("U_CodeCCeCTe", row).Trim
            If String.IsNullOrEmpty(CodeCCeCTe) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Código do evento CCe' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'CC-e CT-e - Correções', 'Código do evento CCe' deve ser preenchido.")
                End If
            Else
                ' Any exception raised by the status check propagates out of Validate and ends the
                ' loop.
                CrudEvCCeCTe.ValidateCCeStatus(CodeCCeCTe, SubMain.SBOCompany)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Only row 0's event code is checked. Because the check comes first, an exception from it
    ''' leaves MyBase.Remove uncalled.
    ''' </summary>
    Public Overloads Sub Remove()
        Dim CodeCCeCTe As String = DBUSer.GetValue("U_CodeCCeCTe", 0).Trim
        CrudEvCCeCTe.ValidateCCeStatus(CodeCCeCTe, SubMain.SBOCompany)

        MyBase.Remove()
    End Sub

End Class
End Namespace
