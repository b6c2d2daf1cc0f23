' Checks server connection rows, requiring each row to have a server name or IP and a port. It
' throws an Exception at the first blank value, and a source with no rows is rejected before any
' row is read.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD
Public Class CrudProxy : Inherits CrudUserTable
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    Public Sub Validate()
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'Processo Referenciado - SPED Contribuições'.")

        For iRow = 0 To DBUSer.Size - 1
            ' Values are trimmed, so spaces alone count as blank; unlike the other checks, these
            ' messages carry no row number.
            Dim udtServerNameOrIP As String = DBUSer.GetValue("U_ServerNameOrIP", iRow).Trim
            If (String.IsNullOrEmpty(udtServerNameOrIP)) Then
                Throw New Exception("Campo 'Nome ou IP do Servidor' deve ser preenchido.")
            End If
            Dim udtPort As String = DBUSer.GetValue("U_Port", iRow).Trim
            If (String.IsNullOrEmpty(udtPort)) Then
                Throw New Exception("Campo 'Porta' deve ser preenchido.")
            End If
        Next
    End Sub
End Class
End Namespace
