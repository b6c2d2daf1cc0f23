' Validates the collection-order rows of an SAP Business One DBDataSource, which the constructor
' passes to CrudUserTable and Validate reads back as DBUSer. Each row carries the order's own data
' and its issuer's identity. Validate throws at the first blank field, so one call reports at most
' one error.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudOcc
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Requires at least one row, then checks on each row nOcc, dEmi, CNPJ, IE, UF, DocEntry and
    ''' ObjType in that order, trimming each before the blank test. The single-line nested If throws
    ''' the numbered message when Size &gt; 1 and the plain one otherwise.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Ordens de Coleta associados'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim nOcc As String = DBUSer.GetValue("U_nOcc", i).Trim
            If String.IsNullOrEmpty(nOcc) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Número da OCC' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Número da OCC' deve ser preenchido.")

            ' The emission date is read as text and only tested for being blank; no date parsing
            ' happens, so any non-blank text passes.
            Dim dEmi As String = DBUSer.GetValue("U_dEmi", i).Trim
            If String.IsNullOrEmpty(dEmi) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Data de emissão da OCC' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Data de emissão da OCC' deve ser preenchido.")

            ' CNPJ, IE and UF of the issuer are all mandatory here, unlike the delivery-location
            ' check, where CNPJ and CPF are alternatives. For these three fields the messages
            ' switch to the 'Emissor da Ordem de Coleta' label.
            Dim CNPJ As String = DBUSer.GetValue("U_CNPJ", i).Trim
            If String.IsNullOrEmpty(CNPJ) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Número do CNPJ' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Número do CNPJ' deve ser preenchido.")

            Dim IE As String = DBUSer.GetValue("U_IE", i).Trim
            If String.IsNullOrEmpty(IE) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Inscrição Estadual' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Inscrição Estadual' deve ser preenchido.")

            Dim UF As String = DBUSer.GetValue("U_UF", i).Trim
            If String.IsNullOrEmpty(UF) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Sigla da UF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Emissor da Ordem de Coleta', 'Sigla da UF' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Ordens de Coleta associados', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub
End Class
End Namespace
