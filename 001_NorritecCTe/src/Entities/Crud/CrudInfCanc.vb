' Validates the rows of a form data source that holds cancellation and number-voiding records. The
' constructor passes the data source, field map and company to the CrudUserTable base, and
' Validate reads that base's DBUSer member. Validate throws an Exception with a Portuguese message
' at the first empty required field, so nothing after that point is checked. It only reads the
' rows and never changes them.
Imports SAPbobsCOM
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudInfCanc
    Inherits CrudUserTable
    Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Validate fails fast. An empty data source throws at once. Otherwise each row is checked in
    ''' order for event type, justification, document entry and object type, so a row missing both
    ''' the justification and the event type reports only the event type.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Cancelamentos e Inutilizações'.")
        End If


        For row As Integer = 0 To DBUSer.Size - 1

            Dim tpEvento As String = DBUSer.GetValue("U_tpEvento", row).Trim
            If String.IsNullOrEmpty(tpEvento) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Tipo de evento' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Tipo de evento' deve ser preenchido.")
                End If
            End If
            Dim xJust As String = DBUSer.GetValue("U_xJust", row).Trim

            If String.IsNullOrEmpty(xJust) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Justificativa' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Justificativa' deve ser preenchido.")
                End If
            End If

            Dim DocNum As String = DBUSer.GetValue("U_DocEntry", row).Trim
            If String.IsNullOrEmpty(DocNum) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Numerador NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim ObjType As String = DBUSer.GetValue("U_ObjType", row).Trim
            If String.IsNullOrEmpty(ObjType) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Tipo NF' na linha {row + 1} deve ser preenchido.")
                Else
                    Throw New Exception($"Campo do cadastro de 'Cancelamentos e Inutilizações', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub
End Class
End Namespace
