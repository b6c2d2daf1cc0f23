' Validates the driver rows of an SAP Business One DBDataSource, which the constructor hands to
' CrudUserTable and Validate reads back as DBUSer. Validate throws on the first empty field it
' meets, so only one error is reported per call.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudMoto
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source is rejected outright. Otherwise each row must have name, CPF, DocEntry
    ''' and ObjType, checked in that order after trimming. CPF is only checked for presence, not
    ''' format. With a single row the message omits the line number; with several rows, row index i
    ''' is shown as i + 1.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Motorista'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim xName As String = DBUSer.GetValue("U_xNome", i).Trim
            If String.IsNullOrEmpty(xName) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Motorista', 'Nome do Motorista' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Motorista', 'Nome do Motorista' deve ser preenchido.")

            Dim CPF As String = DBUSer.GetValue("U_CPF", i).Trim
            If String.IsNullOrEmpty(CPF) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Motorista', 'CPF do Motorista' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Motorista', 'CPF do Motorista' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Motorista', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Motorista', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Motorista', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Motorista', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
