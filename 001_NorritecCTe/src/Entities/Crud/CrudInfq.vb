' Validates the 'Informações das qtdes da carga' user-table data source row by row, requiring a
' unit code, measure type, quantity, document entry and document type on each row. The constructor
' only forwards its three references to CrudUserTable. Validate reads the inherited DBUSer and
' throws an exception with a Portuguese message at the first blank value; it only reads the data
' source.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudInfq
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' At least one row is required. Fields are compared after trimming, so spaces alone count as
    ''' missing, and the first failure ends validation.
    ''' </summary>
    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Informações das qtdes da carga'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                Dim cUnid As String = DBUSer.GetValue("U_cUnid", i).Trim
                If String.IsNullOrEmpty(cUnid) Then
                    ' The message names a 1-based row only when several rows exist; a single-row
                    ' source gets the shorter text.
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Informações das qtdes da carga', 'Código da Unidade de Medida ' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Informações das qtdes da carga', 'Código da Unidade de Medida ' deve ser preenchido.")
                    End If
                End If

                Dim tpMed As String = DBUSer.GetValue("U_tpMed", i).Trim
                If String.IsNullOrEmpty(tpMed) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Informações das qtdes da carga', 'Tipo da Medida' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Informações das qtdes da carga', 'Tipo da Medida' deve ser preenchido.")
                    End If
                End If

                ' Quantity is only checked for presence as text; a value such as '0' passes
                ' because no numeric test is made here.
                Dim qCarga As String = DBUSer.GetValue("U_qCarga", i).Trim
                If String.IsNullOrEmpty(qCarga) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Informações das qtdes da carga', 'Quantidade' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Informações das qtdes da carga', 'Quantidade' deve ser preenchido.")
                    End If
                End If

                ' The document entry and document type checks close each row, so they are reported
                ' only after the unit, measure and quantity values are filled.
                Dim docEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(docEntry) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Informações das qtdes da carga', 'Numerador' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Informações das qtdes da carga', 'Numerador' deve ser preenchido.")
                    End If
                End If

                Dim objType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(objType) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do cadastro de 'Informações das qtdes da carga', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do cadastro de 'Informações das qtdes da carga', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next i
        End If

    End Sub

End Class
End Namespace
