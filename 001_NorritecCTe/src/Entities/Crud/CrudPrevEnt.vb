' Checks the delivery-forecast record of the CT-e, reading only the first row of the data source.
' A period type decides which date fields must be filled and a time type decides which time fields
' must be filled. Dates are checked before times, and the first missing value throws an Exception.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.Crud
Public Class CrudPrevEnt : Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                   ByRef FieldsMap As List(Of FieldType),
                   ByRef SBOcompany As SAPbobsCOM.Company)

        MyBase.New(DBUSer, FieldsMap, SBOcompany)

    End Sub

    Public Sub Validate()

        ' Only row 0 is read below; any further rows are not checked.
        If (DBUSer.Size = 0) Then Throw New Exception("Nenhum registro informado para 'previsão de entrega do CT-e'.")

        Dim vTpPer As String
        Dim vD1 As String
        Dim vD2 As String
        Dim vTpHor As String
        Dim vH1 As String
        Dim vH2 As String

        vTpPer = DBUSer.GetValue("U_tpPer", 0).Trim
        vD1 = DBUSer.GetValue("U_d1", 0).Trim
        vD2 = DBUSer.GetValue("U_d2", 0).Trim
        ' Types 1 to 3 need one date in U_d1, and the message names it according to the type; type
        ' 4 needs both U_d1 and U_d2. Any other value, blank included, requires no date, so a
        ' blank tpPer with empty dates passes.
        If (vTpPer = "1" Or vTpPer = "2" Or vTpPer = "3") Then
            If (String.IsNullOrEmpty(vD1)) Then
                Select Case vTpPer
                    Case "1"
                        Throw New Exception("Campo da previsão de entrega 'Na data' deve ser preenchido.")
                    Case "2"
                        Throw New Exception("Campo da previsão de entrega 'Até a data' deve ser preenchido.")
                    Case "3"
                        Throw New Exception("Campo da previsão de entrega 'A partir da data' deve ser preenchido.")
                End Select
            End If
        Else
            If (vTpPer = "4") Then
                ' U_d1 is checked before U_d2, so with both blank the initial-date message is the
                ' one thrown.
                If (String.IsNullOrEmpty(vD1)) Then Throw New Exception("Campo da previsão de entrega 'Data inicial' deve ser preenchido.")
                If (String.IsNullOrEmpty(vD2)) Then Throw New Exception("Campo da previsão de entrega 'Data final' deve ser preenchido.")
            End If
        End If

        vTpHor = DBUSer.GetValue("U_tpHor", 0).Trim
        vH1 = DBUSer.GetValue("U_h1", 0).Trim
        vH2 = DBUSer.GetValue("U_h2", 0).Trim
        ' The time part mirrors the date part using U_tpHor, U_h1 and U_h2, and runs only after
        ' the date checks have passed.
        If (vTpHor = "1" Or vTpHor = "2" Or vTpHor = "3") Then
            If (String.IsNullOrEmpty(vH1)) Then
                Select Case vTpHor
                    Case "1"
                        Throw New Exception("Campo da previsão de entrega 'No horário' deve ser preenchido.")
                    Case "2"
                        Throw New Exception("Campo da previsão de entrega 'Até o horário' deve ser preenchido.")
                    Case "3"
                        Throw New Exception("Campo da previsão de entrega 'A partir do horário' deve ser preenchido.")
                End Select
            End If
        Else
            If (vTpHor = "4") Then
                If (String.IsNullOrEmpty(vH1)) Then Throw New Exception("Campo da previsão de entrega 'Horário inicial' deve ser preenchido.")
                If (String.IsNullOrEmpty(vH2)) Then Throw New Exception("Campo da previsão de entrega 'Horário final' deve ser preenchido.")
            End If
        End If

    End Sub

End Class
End Namespace
