' Validates the paper-invoice rows linked to containers, held in an SAP Business One DBDataSource
' that the constructor forwards to CrudUserTable. Validate reads them through DBUSer and throws on
' the first missing value.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudNFs
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source fails at once. Each row then needs serie, nDoc, DocEntry and ObjType in
    ''' that order, each trimmed before the blank test, so "  " fails the same way as "". nDoc is
    ''' read as text and not parsed, so any non-blank string passes. With several rows, a blank nDoc
    ''' on row index 1 reports 'linha 2'.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'NF's Contêineres'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim serie As String = DBUSer.GetValue("U_serie", i).Trim
            If String.IsNullOrEmpty(serie) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Série' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Série' deve ser preenchido.")

            Dim nDoc As String = DBUSer.GetValue("U_nDoc", i).Trim
            If String.IsNullOrEmpty(nDoc) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Número' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Número' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'NF's Contêineres', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
