' Validates observation rows, each a field identifier and its text, from an SAP Business One
' DBDataSource that the constructor hands to CrudUserTable. Validate throws on the first blank
' value.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudObsCont
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' There is no Size = 0 check here: with no rows the loop runs from 0 to -1, never executes,
    ''' and Validate returns without error. Each row that is present must have xCampo, xTexto,
    ''' DocEntry and ObjType non-blank after trimming.
    ''' </summary>
    Public Sub Validate()
        For i As Integer = 0 To DBUSer.Size - 1
            Dim xCampo As String = DBUSer.GetValue("U_xCampo", i).Trim
            If String.IsNullOrEmpty(xCampo) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Identificação do campo' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Identificação do campo' deve ser preenchido.")

            Dim xTexto As String = DBUSer.GetValue("U_xTexto", i).Trim
            If String.IsNullOrEmpty(xTexto) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Conteúdo do campo' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Conteúdo do campo' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
