' Checks the delivery-location rows held in an SAP Business One DBDataSource before they are used,
' one row at a time. The constructor only forwards the data source, the field map and the company
' connection to CrudUserTable, and Validate then reads the rows back through the inherited DBUSer
' member. Validate stops at the first problem by throwing an Exception with a Portuguese message
' that names the field. A caller therefore sees only one error per call and must catch it.
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud
Public Class CrudLocEnt
    Inherits CrudUserTable

    ''' <summary>
    ''' Adds no state of its own; every member that Validate relies on comes from the base class.
    ''' </summary>
    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' Fails when the data source has no rows, then walks rows 0 to Size - 1 checking fields in a
    ''' fixed order: CNPJ/CPF, name, street, number, district, city code, city name, UF, and last
    ''' DocEntry and ObjType. Each value is trimmed first, so a value made only of spaces counts as
    ''' empty.
    ''' </summary>
    Public Sub Validate()
        If DBUSer.Size = 0 Then Throw New Exception("Nenhum registro informado para 'Destinatário'.")

        For i As Integer = 0 To DBUSer.Size - 1
            Dim CNPJ As String = DBUSer.GetValue("U_CNPJ", i).Trim
            Dim CPF As String = DBUSer.GetValue("U_CPF", i).Trim
            ' Exactly one of CNPJ and CPF may be set: both blank fails here, and both filled fails
            ' on the next check. The row number i + 1 appears in the message only when there is
            ' more than one row, so a second row with both blank reports 'linha 2'. The Else
            ' belongs to the inner If, so nothing is thrown when the outer test is false.
            If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do local de entrega 'CNPJ ou CPF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do local de entrega 'CNPJ ou CPF' deve ser preenchido.")
            If Not String.IsNullOrEmpty(CNPJ) And Not String.IsNullOrEmpty(CPF) Then If DBUSer.Size > 1 Then Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {i + 1} do local de entrega.") Else Throw New Exception($"Preencher somente 'CPF ou CNPJ' do local de entrega.")

            Dim xNome As String = DBUSer.GetValue("U_xNome", i).Trim
            If String.IsNullOrEmpty(xNome) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Razão Social ou Nome' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Razão Social ou Nome' deve ser preenchido.")

            Dim xLgr As String = DBUSer.GetValue("U_xLgr", i).Trim
            If String.IsNullOrEmpty(xLgr) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Logradouro' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Logradouro' deve ser preenchido.")

            Dim nro As String = DBUSer.GetValue("U_nro", i).Trim
            If String.IsNullOrEmpty(nro) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Número' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Número' deve ser preenchido.")

            Dim xBairro As String = DBUSer.GetValue("U_xBairro", i).Trim
            If String.IsNullOrEmpty(xBairro) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Bairro' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Bairro' deve ser preenchido.")

            ' cMun is only tested for presence; no length or digit check is made on the code.
            Dim cMun As String = DBUSer.GetValue("U_cMun", i).Trim
            If String.IsNullOrEmpty(cMun) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Município (IBGE)' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Município (IBGE)' deve ser preenchido.")

            Dim xMun As String = DBUSer.GetValue("U_xMun", i).Trim
            If String.IsNullOrEmpty(xMun) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Nome do município' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Nome do município' deve ser preenchido.")

            Dim UF As String = DBUSer.GetValue("U_UF", i).Trim
            If String.IsNullOrEmpty(UF) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'UF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'UF' deve ser preenchido.")

            Dim DocEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
            If String.IsNullOrEmpty(DocEntry) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Numerador NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Numerador NF' deve ser preenchido.")

            Dim ObjType As String = DBUSer.GetValue("U_ObjType", i).Trim
            If String.IsNullOrEmpty(ObjType) Then If DBUSer.Size > 1 Then Throw New Exception($"Campo do cadastro de 'Destinatário', 'Tipo NF' na linha {i + 1} deve ser preenchido.") Else Throw New Exception($"Campo do cadastro de 'Destinatário', 'Tipo NF' deve ser preenchido.")
        Next
    End Sub

End Class
End Namespace
