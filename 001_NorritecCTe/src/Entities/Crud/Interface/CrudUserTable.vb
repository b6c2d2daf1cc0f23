' Stores and deletes rows of a user-defined table from a screen data source, while subclasses add
' only validation. Save and Remove both start from GetCode, which either takes the code already on
' the screen or searches the table by the fields flagged as key in the field map. GetValue turns
' screen strings into dates, integers or doubles according to that map. Relationships registered
' with AddRelationship are checked before a removal, and only row 0 of the data source is read or
' written.
Option Explicit On

Imports System.Text
Imports SAPbobsCOM
Imports Norritec.CTe.Controllers
Imports B1.Forms.Adapters

Namespace Entities.Crud.Interface

    Public MustInherit Class CrudUserTable

#Region "Declarations"

        ''' <summary>
        ''' Screen data source whose row 0 supplies the values and whose table name selects the user
        ''' table.
        ''' </summary>
        Private _DBUSer As SAPbouiCOM.DBDataSource
        Private _FieldsMap As List(Of FieldType)
        Private _SBOCompany As Company

#End Region

#Region "Constructors"

        Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, _
                        ByRef FieldsMap As List(Of FieldType), _
                        ByRef SBOCompany As Company)

            Me._DBUSer = DBUSer
            Me._FieldsMap = FieldsMap
            Me._SBOCompany = SBOCompany

        End Sub

#End Region

#Region "Properties"

        ReadOnly Property DBUSer As SAPbouiCOM.DBDataSource
            Get
                Return Me._DBUSer
            End Get
        End Property

#End Region

#Region "Methods"

#Region "Public"

        Public Sub Save()

            If Me._DBUSer.Size > 0 Then

                'Identificar se é inclusão ou atualização
                Dim Code = GetCode()
                ' GetCode returns "0" when no matching row exists, so any other code means an
                ' existing row is updated.
                Dim UpdateMode As Boolean = Code <> "0"

                Dim TableName As String = Me._DBUSer.TableName
                Dim UserTable As UserTable
                UserTable = UserTableController.GetUserTable(TableName, Nothing)

                If UpdateMode Then

                    UserTable.GetByKey(Code)

                Else

                    ' A new code is one above the table's highest code, padded to eight digits: a
                    ' highest code of 41 gives "00000042".
                    Dim MaxCode As Integer = UserTableController.GetMaxCode(Me._DBUSer.TableName) + 1
                    Code = MaxCode.ToString.PadLeft(8, "0"c)

                End If

                UserTable.Code = Code
                UserTable.Name = Code

                'Correspondência UserTable / DBUser
                For iField As Int32 = 0 To Me._DBUSer.Fields.Count - 1

                    ' Code and Name come from the computed code above, so they are skipped here.
                    ' Every other field is converted by GetValue and written under the same name.
                    If Me._DBUSer.Fields.Item(iField).Name <> "Code" And _
                       Me._DBUSer.Fields.Item(iField).Name <> "Name" Then

                        Dim value = GetValue(Me._DBUSer.Fields.Item(iField).Name, Me._DBUSer.GetValue(Me._DBUSer.Fields.Item(iField).Name, 0))
                        UserTable.UserFields.Fields.Item(Me._DBUSer.Fields.Item(iField).Name).Value = value

                    End If

                Next

                If UpdateMode Then

                    If UserTable.Update <> 0 Then

                        Throw New Exception(ApplicationAdapter.GetCompany.GetLastErrorDescription)

                    End If

                Else

                    If UserTable.Add <> 0 Then

                        Throw New Exception(ApplicationAdapter.GetCompany.GetLastErrorDescription)

                    End If

                End If

                ' Once stored, the code is written back to the screen so that saving the same form
                ' again updates the row instead of adding it.
                Me._DBUSer.SetValue("Code", 0, Code)

            End If

        End Sub

        ''' <summary>
        ''' Does nothing when the source is empty or no stored row matches. Otherwise relationship
        ''' checks run before the lookup, so a referenced row throws and stays in place, and a
        ''' failed GetByKey ends the call quietly.
        ''' </summary>
        Public Sub Remove()

            If Me._DBUSer.Size > 0 Then

                'Identificar se é inclusão ou atualização
                Dim Code = GetCode()
                Dim UpdateMode As Boolean = Code <> "0"

                If UpdateMode Then

                    'Validar relacionamentos
                    ValidateRelationship()

                    With UserTableController.GetUserTable(Me._DBUSer.TableName, Nothing)

                        If .GetByKey(Code) Then

                            If .Remove <> 0 Then Throw New Exception(ApplicationAdapter.GetCompany.GetLastErrorDescription)

                        End If

                    End With

                End If

            End If

        End Sub

#End Region

#Region "Private"

        ''' <summary>
        ''' Throws on the first registered relationship whose data table has a non-blank Code in its
        ''' first row. Only that row is inspected, and with no relationships registered the check
        ''' passes.
        ''' </summary>
        Private Sub ValidateRelationship()

            If Me._RDT IsNot Nothing Then

                If Me._RDT.Count > 0 Then

                    For i As Int32 = 0 To Me._RDT.Count - 1

                        Dim DataFound As Boolean = False

                        With Me._RDT.Item(i).DT

                            If .Rows.Count > 0 Then

                                Dim Code As String = .GetValue("Code", 0).Trim

                                If Not String.IsNullOrEmpty(Code) Then

                                    DataFound = True

                                End If

                            End If

                        End With

                        If DataFound Then

                            Throw New Exception(String.Format("Erro ao excluir. Existem registros relacionados em '{0}'.", Me._RDT.Item(i).Description))

                        End If

                    Next

                End If

            End If

        End Sub

        ''' <summary>
        ''' Converts a screen string by the field's mapped type. Fields missing from the map, or
        ''' mapped to another type, come back as the trimmed string.
        ''' </summary>
        Private Function GetValue(FieldName As String, Value As String) As Object

            Dim FT As FieldType = GetFieldType(FieldName)

            If FT IsNot Nothing Then

                With FT

                    If .ObjType Is GetType(Date) Then

                        'yyyyMMdd => yyyy-MM-dd
                        Dim Str As String

                        ' Eight characters are read as year, month and day. Three or four
                        ' characters are read as a time on the fixed base day, so "930" becomes
                        ' 09:30 and "1415" becomes 14:15. Any other length, blank included, gives
                        ' midnight on that day.
                        If Value.Trim.Length = 8 Then

                            Str = String.Format("{0}-{1}-{2}", Mid(Value.Trim, 1, 4), Mid(Value.Trim, 5, 2), Mid(Value.Trim, 7, 2))

                            Return Date.Parse(Str)

                            'Hmm => 1899-12-30THH:mm:00
                        ElseIf Value.Trim.Length = 3 Then

                            Str = String.Format("1899-12-30T0{0}:{1}", Mid(Value.Trim, 1, 1), Mid(Value.Trim, 2, 2))

                            Return Date.Parse(Str)

                            'HHmm => 1899-12-30THH:mm:00
                        ElseIf Value.Trim.Length = 4 Then

                            Str = String.Format("1899-12-30T{0}:{1}", Mid(Value.Trim, 1, 2), Mid(Value.Trim, 3, 2))

                            Return Date.Parse(Str)

                        Else

                            Return Date.Parse("1899-12-30T00:00:00")

                        End If

                    ElseIf .ObjType Is GetType(Int32) Then

                        If Not String.IsNullOrEmpty(Value.Trim) Then

                            Return Int32.Parse(Value.Trim)

                        Else

                            Return 0

                        End If

                    ElseIf .ObjType Is GetType(Double) Then

                        If Not String.IsNullOrEmpty(Value.Trim) Then

                            ' Commas are dropped and dots turned into commas before parsing, so
                            ' "1,234.5" becomes "1234,5", which Double.Parse reads as 1234.5 under
                            ' a culture with a comma decimal separator.
                            Return Double.Parse(Value.Trim.Replace(",", "").Replace(".", ","))

                        Else

                            Return 0R

                        End If

                    End If

                End With

            End If

            Return Value.Trim

        End Function

        ''' <summary>
        ''' Field names match case-insensitively and the first match wins; Nothing means the field
        ''' is unmapped.
        ''' </summary>
        Private Function GetFieldType(FieldName As String) As FieldType

            For Each FT As FieldType In Me._FieldsMap

                If FT.Field.ToUpper = FieldName.ToUpper Then Return FT

            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns the screen code when it is a positive number. Otherwise builds a condition from
        ''' the key fields, looks the row up, and returns "0" when none exists.
        ''' </summary>
        Private Function GetCode() As String

            'Validar associação com registro já existente para atualização
            Dim Code As String = Me._DBUSer.GetValue("Code", 0).Trim

            If Not String.IsNullOrEmpty(Code) Then

                Dim Value As Int32 = CType(Code, Int32)

                If Value > 0 Then

                    Return Code

                End If

            End If

            'Validar chave
            Dim Key As New StringBuilder

            For Each FT As FieldType In Me._FieldsMap

                If FT.Key Then

                    ' Each key field is written as a quoted column name followed by a literal in
                    ' the form its type needs, joined with " and "; for example two string keys
                    ' give "U_A"='x' and "U_B"='y'.
                    Key.Append("""" + FT.Field + """")

                    Dim KeyValue = GetValue(FT.Field, Me._DBUSer.GetValue(FT.Field, 0))

                    If FT.ObjType Is GetType(Date) Then

                        Key.Append("='")
                        Key.Append(DateTime.Parse(KeyValue).ToString("yyyy-MM-ddTHH:mm:ss"))
                        Key.Append("'")

                    ElseIf FT.ObjType Is GetType(Double) Then

                        Key.Append("=")
                        ' Dots are removed and the comma becomes the decimal point, so
                        ' "1.234,5000000000" becomes "1234.5000000000".
                        Key.Append(FormatNumber(Double.Parse(KeyValue), 10).Replace(".", "").Replace(",", "."))

                    ElseIf FT.ObjType Is GetType(Int32) Then

                        Key.Append("=")
                        Key.Append(KeyValue)

                    Else

                        Key.Append("='")
                        Key.Append(Convert.ToString(KeyValue).Replace("'", "''"))
                        Key.Append("'")

                    End If

                    Key.Append(" and ")

                End If

            Next

            'Pesquisar informações
            Dim strWhere = Key.ToString
            ' Cuts the trailing " and " (five characters) left by the loop.
            strWhere = Mid(strWhere, 1, strWhere.Length - 5)

            ' The stored query text receives the table name as {0} and the condition as {1}; its
            ' first column is taken as the code.
            Dim str As String = String.Format(QueryController.GetQuery("CrudUserTable.GetCode.R"), Me.DBUSer.TableName, strWhere)

            Dim RS As Recordset = Me._SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)

            Try

            RS.DoQuery(str)

            If RS.EoF Then

                Return "0"

            Else

                'Foi localizado um registro já existente, porém sem código informado
                'Como é uma nova inclusão e o registro já existe, será disparada uma exceçao
                'para que o usuário não inclua informações duplicadas.
                If String.IsNullOrEmpty(Code) Then

                    ' The condition is made readable by dropping the U_ prefix and turning "and"
                    ' into "e", so "U_toma"='1' and "U_CPF"='2' is shown as "toma"='1' e
                    ' "CPF"='2'.
                    Dim ErrMessage = String.Format("Já existe um registro com estas informações. {0}", strWhere.Replace("U_", "").Replace("and", "e"))
                    Throw New Exception(ErrMessage)

                End If

                ' Reached when the screen held a code that was not blank but zero or less, such as
                ' "0": the matching row's code is returned so Save updates that row.
                Return RS.Fields.Item(0).Value

            End If

            Finally

                Helpers.ComObjectHelper.Release(RS)

            End Try

        End Function

#End Region

#End Region

#Region "Nested Types"

        Public Class Relationship

            Public Description As String
            Public DT As SAPbouiCOM.DataTable

        End Class

        ''' <summary>
        ''' Field is matched by name to data source fields, ObjType selects the conversion in
        ''' GetValue and GetCode, and Key includes the field in the duplicate lookup.
        ''' </summary>
        Public Class FieldType

            Public Field As String
            Public ObjType As Type
            Public Key As Boolean


            Public Sub New(f As String, t As Type, Optional k As Boolean = False)

                Me.Field = f
                Me.ObjType = t
                Me.Key = k

            End Sub

        End Class

#End Region

#Region "Declarations"

        ''' <summary>
        ''' Created on the first AddRelationship call, so it stays Nothing when no relationship is
        ''' registered.
        ''' </summary>
        Private _RDT As List(Of Relationship)

#End Region

#Region "Public"

        Public Sub AddRelationship(ByRef dt As SAPbouiCOM.DataTable, Description As String)

            If Me._RDT Is Nothing Then Me._RDT = New List(Of Relationship)

            Dim RRR As New Relationship
            RRR.DT = dt
            RRR.Description = Description
            Me._RDT.Add(RRR)

        End Sub

#End Region

    End Class

End Namespace
