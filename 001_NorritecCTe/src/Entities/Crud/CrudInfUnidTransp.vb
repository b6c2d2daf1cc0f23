' Requires each row of the 'Unidades de Transporte' user-table data source to carry a unit type,
' an identification, a fiscal document code and a document model, and throws a Portuguese message
' at the first one left blank. Construction only passes the data source, field map and company
' connection on to CrudUserTable. Validate later reads the inherited DBUSer and returns normally
' only when every row passes.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudInfUnidTransp
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Zero rows fail at once. Otherwise rows and fields are checked in order, and validation stops
    ''' at the first value that is blank after trimming, so a row with several gaps reports only its
    ''' first.
    ''' </summary>
    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Unidades de Transporte'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim tpUnidTransp As String = DBUSer.GetValue("U_tpUnidTransp", i).Trim
                If String.IsNullOrEmpty(tpUnidTransp) Then
                    ' A Size greater than one switches to the message that names the row; for two
                    ' rows with a blank type on index 1, the text says 'linha 2'.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Transporte', 'Tipo da Unidade de Transporte' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Transporte', 'Tipo da Unidade de Transporte' deve ser preenchido.")
                    End If
                End If
                Dim idUnidTransp As String = DBUSer.GetValue("U_idUnidTransp", i).Trim
                If String.IsNullOrEmpty(idUnidTransp) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Transporte', 'Identificação da Unidade' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Transporte', 'Identificação da Unidade' deve ser preenchido.")
                    End If
                End If
                Dim codeDoc As String = DBUSer.GetValue("U_CodeDoc", i).Trim
                If String.IsNullOrEmpty(codeDoc) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Transporte', 'Código documento fiscal' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Transporte', 'Código documento fiscal' deve ser preenchido.")
                    End If
                End If
                ' The document model check is the last for each row; once it passes, the loop
                ' moves to the next index.
                Dim modDoc As String = DBUSer.GetValue("U_ModDoc", i).Trim
                If String.IsNullOrEmpty(modDoc) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Unidades de Transporte', 'Modelo documento' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Unidades de Transporte', 'Modelo documento' deve ser preenchido.")
                    End If
                End If

            Next i
        End If
    End Sub

End Class
End Namespace
