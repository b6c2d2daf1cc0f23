' Validate checks the container rows in the inherited DBUSer data source. It throws when the data
' source is empty or when any row has a blank U_nCont, U_DocEntry or U_ObjType, tested in that
' order. The constructor only forwards its arguments to CrudUserTable. Validate writes nothing.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudDetCont
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Rows are checked one at a time from index 0, and checking stops at the first exception. A
    ''' normal return means every row passed all three checks.
    ''' </summary>
    Public Sub Validate()

        If DBUSer.Size = 0 Then
            Throw New Exception("Nenhum registro informado para 'Detalhes dos Contêineres'.")
        End If

        For index As Integer = 0 To DBUSer.Size - 1

            Dim ValNCont As String = DBUSer.GetValue("U_nCont", index).Trim

            If String.IsNullOrEmpty(ValNCont) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo dos detalhes de contêineres 'Identificação do Container' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo dos detalhes de contêineres 'Identificação do Container' deve ser preenchido.")
                End If
            End If
            ' U_DocEntry is tested only after U_nCont passes. A row missing both reports only the
            ' container error.
            Dim Valor2 As String = DBUSer.GetValue("U_DocEntry", index).Trim
            If String.IsNullOrEmpty(Valor2) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo dos detalhes de contêineres 'Numerador NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo dos detalhes de contêineres 'Numerador NF' deve ser preenchido.")
                End If
            End If
            Dim Valor3 As String = DBUSer.GetValue("U_ObjType", index).Trim
            If String.IsNullOrEmpty(Valor3) Then
                If DBUSer.Size > 1 Then
                    Throw New Exception($"Campo dos detalhes de contêineres 'Tipo NF' na linha {(index + 1)} deve ser preenchido.")
                Else
                    Throw New Exception("Campo dos detalhes de contêineres 'Tipo NF' deve ser preenchido.")
                End If
            End If
        Next
    End Sub

End Class
End Namespace
