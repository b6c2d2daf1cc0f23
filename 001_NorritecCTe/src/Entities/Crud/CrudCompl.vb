' SaveOrDelete decides between the inherited Save and Remove by checking whether any optional text
' field holds a value. The constructor only forwards its arguments to CrudUserTable. No validation
' is done here.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudCompl
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub
    Public Sub SaveOrDelete()
        ' The flag starts false and only ever turns true. One non-blank field in any row is enough
        ' to choose Save.
        Dim Incluir As Boolean = False

        ' Every row is read and the loop does not stop early. Trim makes a field holding only
        ' spaces count as empty.
        For index As Integer = 0 To DBUSer.Size - 1
            Dim Valor3 As String = DBUSer.GetValue("U_xCaracAd", index).Trim
            If String.IsNullOrEmpty(Valor3) = False Then
                Incluir = True
            End If
            Dim Valor4 As String = DBUSer.GetValue("U_xCaracSer", index).Trim
            If String.IsNullOrEmpty(Valor4) = False Then
                Incluir = True
            End If
            Dim Valor5 As String = DBUSer.GetValue("U_xEmi", index).Trim
            If String.IsNullOrEmpty(Valor5) = False Then
                Incluir = True
            End If
            Dim Valor6 As String = DBUSer.GetValue("U_origCalc", index).Trim
            If String.IsNullOrEmpty(Valor6) = False Then
                Incluir = True
            End If
            Dim Valor7 As String = DBUSer.GetValue("U_destCalc", index).Trim
            If String.IsNullOrEmpty(Valor7) = False Then
                Incluir = True
            End If
            Dim Valor8 As String = DBUSer.GetValue("U_xObs", index).Trim
            If String.IsNullOrEmpty(Valor8) = False Then
                Incluir = True
            End If
        Next

        ' With Size 0 the loop never runs, so Remove is called. A single row with only U_xObs
        ' filled calls Save.
        If Incluir = True Then
            Save()
        Else
            Remove()
        End If
    End Sub

End Class
End Namespace
