' Validate checks the rows in the inherited DBUSer data source and throws on the first problem it
' finds. The constructor only hands the data source, field map and company to CrudUserTable.
' Validate then reads each row from index 0 and requires U_xBalsa, U_DocEntry and U_ObjType to be
' non-blank, in that order. It writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudBalsa
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    ''' <summary>
    ''' An empty data source is rejected before the loop. A normal return therefore means at least
    ''' one row exists and every row has all three fields filled.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Balsas'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1
            Dim Valor As String = DBUSer.GetValue("U_xBalsa", index).Trim
            If String.IsNullOrEmpty(Valor) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Balsas', 'Identificador da Balsa' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Balsas', 'Identificador da Balsa' deve ser preenchido.")
                End If
            End If
            Dim Valor2 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Balsas', 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Balsas', 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo do cadastro de 'Balsas', 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo do cadastro de 'Balsas', 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub
End Class
End Namespace
