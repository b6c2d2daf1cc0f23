' Validates the 'Local de coleta' user-table data source, where each row must carry exactly one of
' CNPJ or CPF and supply a name, street, number, district, municipality code and name, state,
' document entry and document type. The constructor only forwards the data source, field map and
' company connection to CrudUserTable. Validate reads the inherited DBUSer row by row and throws
' an exception with a Portuguese message at the first rule broken, so each call reports only one
' problem.
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Entities.Crud
Public Class CrudLocColeta
    Inherits CrudUserTable

    Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
        MyBase.New(DBUSer, FieldsMap, SBOcompany)
    End Sub

    ''' <summary>
    ''' An empty data source is refused before any row is read. Values are trimmed, so entries of
    ''' only spaces count as blank.
    ''' </summary>
    Public Sub Validate()
        If (DBUSer.Size = 0) Then
            Throw New Exception("Nenhum registro informado para 'Local de coleta'.")
        Else
            For i As Integer = 0 To (DBUSer.Size - 1)
                ' CNPJ and CPF are both read before testing because the two checks below need them
                ' together.
                Dim cnpj As String = DBUSer.GetValue("U_CNPJ", i).Trim
                Dim cpf As String = DBUSer.GetValue("U_CPF", i).Trim
                ' Both blank fails here; for example, an empty CNPJ with an empty CPF raises the
                ' 'CNPJ ou CPF' message.
                If String.IsNullOrEmpty(cnpj) And String.IsNullOrEmpty(cpf) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'CNPJ ou CPF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'CNPJ ou CPF' deve ser preenchido.")
                    End If
                End If
                ' Both filled fails too, so exactly one identifier must remain. A filled CNPJ with
                ' a blank CPF passes, while both filled raises the 'somente' message. The And
                ' evaluates both sides, which does no harm because each side only tests a string.
                If Not String.IsNullOrEmpty(cnpj) And Not String.IsNullOrEmpty(cpf) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Preencher somente 'CPF ou CNPJ' na linha {i + 1} do local de coleta.")
                    Else
                        Throw New Exception("Preencher somente 'CPF ou CNPJ' do local de coleta.")
                    End If
                End If
                ' Name and address checks start only once the identifier rule holds, so a row with
                ' no identifier and no name reports the identifier first.
                Dim xNome As String = DBUSer.GetValue("U_xNome", i).Trim
                If String.IsNullOrEmpty(xNome) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Razão Social ou Nome' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Razão Social ou Nome' deve ser preenchido.")
                    End If
                End If
                Dim xLgr As String = DBUSer.GetValue("U_xLgr", i).Trim
                If String.IsNullOrEmpty(xLgr) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Logradouro' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Logradouro' deve ser preenchido.")
                    End If
                End If
                Dim nro As String = DBUSer.GetValue("U_nro", i).Trim
                If String.IsNullOrEmpty(nro) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Número' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Número' deve ser preenchido.")
                    End If
                End If
                Dim xBairro As String = DBUSer.GetValue("U_xBairro", i).Trim
                If String.IsNullOrEmpty(xBairro) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Bairro' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Bairro' deve ser preenchido.")
                    End If
                End If
                ' The municipality code is read from U_cMun into the variable cMum. Like every
                ' other value here, it is checked only for presence, not for format or length.
                Dim cMum As String = DBUSer.GetValue("U_cMun", i).Trim
                If String.IsNullOrEmpty(cMum) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Município (IBGE)' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Município (IBGE)' deve ser preenchido.")
                    End If
                End If
                Dim xMun As String = DBUSer.GetValue("U_xMun", i).Trim
                If String.IsNullOrEmpty(xMun) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Nome do município' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Nome do município' deve ser preenchido.")
                    End If
                End If
                ' The state is likewise required only as non-blank text; it is not checked against
                ' a list of valid codes.
                Dim uF As String = DBUSer.GetValue("U_UF", i).Trim
                If String.IsNullOrEmpty(uF) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'UF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'UF' deve ser preenchido.")
                    End If
                End If
                ' Document entry and type are the final checks on each row; when they pass for the
                ' last index, Validate returns without error.
                Dim docEntry As String = DBUSer.GetValue("U_DocEntry", i).Trim
                If String.IsNullOrEmpty(docEntry) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Numerador NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Numerador NF' deve ser preenchido.")
                    End If
                End If
                Dim objType As String = DBUSer.GetValue("U_ObjType", i).Trim
                If String.IsNullOrEmpty(objType) Then
                    If (DBUSer.Size > 1) Then
                        Throw New Exception($"Campo do 'Local de coleta', 'Tipo NF' na linha {i + 1} deve ser preenchido.")
                    Else
                        Throw New Exception("Campo do 'Local de coleta', 'Tipo NF' deve ser preenchido.")
                    End If
                End If
            Next i
        End If
    End Sub

End Class
End Namespace
