Imports System.Text

Namespace Controllers
    ''' <summary>
    ''' Stateless helper class for document lookups. It maps form types and the enDocType enum to
    ''' SAPbobsCOM object types and table codes. It runs templated queries from QueryController
    ''' against the company returned by ApplicationAdapter.GetCompany. It also assembles the SQL
    ''' text for the CTe control-panel lists and counts and for the document import list.
    ''' </summary>
    Public Class DocumentController
        Public p As QueryParameters

#Region "Métodos Estáticos"

        ''' <summary>
        ''' Maps a UI form type number to the DI API object type. Several forms share one object
        ''' type: 133, 60090 and 60091 all give oInvoices, and 141 and 60092 both give
        ''' oPurchaseInvoices. Any other number throws, so a caller can stop export from an
        ''' unsupported screen. Example: form 180 gives oReturns, which GetTableName turns into
        ''' "RDN".
        ''' </summary>
        Shared Function GetTypeDocument(FormType As Integer) As SAPbobsCOM.BoObjectTypes
            If FormType = 140 Then 'Entrega
                Return SAPbobsCOM.BoObjectTypes.oDeliveryNotes
            ElseIf FormType = 133 Then 'Nota Fiscal de Saída + Pagamento
                Return SAPbobsCOM.BoObjectTypes.oInvoices
            ElseIf FormType = 60090 Then 'Nota Fiscal de Saída
                Return SAPbobsCOM.BoObjectTypes.oInvoices
            ElseIf FormType = 180 Then 'Devolução de Mercadoria
                Return SAPbobsCOM.BoObjectTypes.oReturns
            ElseIf FormType = 179 Then 'Devolução de Nota Fiscal de Saída
                Return SAPbobsCOM.BoObjectTypes.oCreditNotes
            ElseIf FormType = 60091 Then 'Nota Fiscal de Entrega Futura
                Return SAPbobsCOM.BoObjectTypes.oInvoices
            ElseIf FormType = 143 Then 'Recebimento de Mercadoria
                Return SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes
            ElseIf FormType = 182 Then 'Devolução de Mercadoria
                Return SAPbobsCOM.BoObjectTypes.oPurchaseReturns
            ElseIf FormType = 141 Then 'Nota Fiscal de Entrada
                Return SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
            ElseIf FormType = 181 Then 'Devolução de Nota Fiscal de Entrada
                Return SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes
            ElseIf FormType = 60092 Then 'Nota Fiscal de Recebimento Futuro
                Return SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
            Else
                Throw New Exception("Documento não permite exportação para o SEFAZ.")
            End If
        End Function

        ''' <summary>
        ''' Returns the three-letter code that the query templates receive as their table
        ''' placeholder. For each type, the full header name used in GetDocEntry is "O" followed by
        ''' this code (INV and OINV, RDN and ORDN). Both lists must be kept in step when a type is
        ''' added.
        ''' </summary>
        Shared Function GetTableName(ObjType As SAPbobsCOM.BoObjectTypes) As String
            Dim CTable As String = ""
            Select Case ObjType
                Case SAPbobsCOM.BoObjectTypes.oDeliveryNotes
                    CTable = "DLN"
                Case SAPbobsCOM.BoObjectTypes.oInvoices
                    CTable = "INV"
                Case SAPbobsCOM.BoObjectTypes.oReturns
                    CTable = "RDN"
                Case SAPbobsCOM.BoObjectTypes.oCreditNotes
                    CTable = "RIN"
                Case SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes
                    CTable = "PDN"
                Case SAPbobsCOM.BoObjectTypes.oPurchaseReturns
                    CTable = "RPD"
                Case SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
                    CTable = "PCH"
                Case SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes
                    CTable = "RPC"
                ' This branch is also reached by the default value that GetObjectTypeDocument
                ' returns for an unknown enDocType. It matches none of the listed types, so such
                ' input fails here with this message rather than later in SQL.
                Case Else
                    Throw New Exception("Tipo de documento inválido.")
            End Select
            Return CTable
        End Function

        ''' <summary>
        ''' Reads a single value for one document. The table code fills {0} and DocEntry fills {1}
        ''' of the GetSeqCode.R template, and the first column of the first row is returned.
        ''' </summary>
        Shared Function GetSeqCode(DocEntry As Integer, ObjType As SAPbobsCOM.BoObjectTypes) As Integer
            Try
                Dim TableName As String = GetTableName(ObjType)
                Dim q As String = String.Format(QueryController.GetQuery("Documentcontroller.GetSeqCode.R"), TableName, DocEntry)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                ' An empty result gives -1000, a different sentinel from the -1 of GetDocEntry.
                ' Callers must test for this exact value instead of treating every negative number
                ' alike.
                If rs.EoF Then
                    Return -1000
                Else
                    Return rs.Fields.Item(0).Value
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Resolves a series and document number to the internal DocEntry. It uses full header
        ''' table names rather than the codes from GetTableName, and it returns -1 when no row
        ''' matches.
        ''' </summary>
        Shared Function GetDocEntry(Type As SAPbobsCOM.BoObjectTypes, SeriesNumber As Integer, DocNum As Integer) As Integer
            Try
                Dim TableName As String = ""
                Select Case Type
                    Case SAPbobsCOM.BoObjectTypes.oDeliveryNotes
                        TableName = "ODLN"
                    Case SAPbobsCOM.BoObjectTypes.oInvoices
                        TableName = "OINV"
                    Case SAPbobsCOM.BoObjectTypes.oReturns
                        TableName = "ORDN"
                    Case SAPbobsCOM.BoObjectTypes.oCreditNotes
                        TableName = "ORIN"
                    Case SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes
                        TableName = "OPDN"
                    Case SAPbobsCOM.BoObjectTypes.oPurchaseReturns
                        TableName = "ORPD"
                    Case SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
                        TableName = "OPCH"
                    Case SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes
                        TableName = "ORPC"
                    Case Else
                        Throw New Exception("Tipo de documento inválido.")
                End Select

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                ' Placeholders are {0} header table, {1} series and {2} DocNum; only the first
                ' column of the first row is read.
                rs.DoQuery(String.Format(QueryController.GetQuery("DocumentController.GetDocEntry.R"), TableName, SeriesNumber, DocNum))
                If Not rs.EoF Then
                    Return rs.Fields.Item(0).Value
                Else
                    Return -1
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns a freshly created business object of the requested type. It holds no record
        ''' until the caller loads one, for example with GetByKey, before reading fields.
        ''' </summary>
        Shared Function GetDocument(Type As SAPbobsCOM.BoObjectTypes) As SAPbobsCOM.Documents
            Try
                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Return oComp.GetBusinessObject(Type)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Scans the document's user fields one by one and compares each name with "U_" plus the
        ''' given name. For example, Name "Placa" matches the field "U_Placa". It returns the first
        ''' match, or Nothing when no field has that name, so a misspelled name is not reported as
        ''' an error.
        ''' </summary>
        Shared Function GetFieldValue(Name As String, ByRef doc As SAPbobsCOM.Documents) As Object
            For i As Integer = 0 To doc.UserFields.Fields.Count - 1
                Dim field As SAPbobsCOM.Field = doc.UserFields.Fields.Item(i)
                If field.Name = "U_" & Name Then Return field.Value
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Writes the value to every user field named "U_" plus Name. There is no early exit, and
        ''' an unknown name changes nothing without any error. The change lives only in the
        ''' in-memory object until the caller runs Add or Update on the document.
        ''' </summary>
        Shared Sub SetFieldValue(Name As String, value As Object, ByRef doc As SAPbobsCOM.Documents)
            For i As Integer = 0 To doc.UserFields.Fields.Count - 1
                Dim field As SAPbobsCOM.Field = doc.UserFields.Fields.Item(i)
                If field.Name = "U_" & Name Then field.Value = value
            Next
        End Sub

        ''' <summary>
        ''' Same lookup as the document overload, applied to the line that is current in the
        ''' Document_Lines collection. The caller must select the line with SetCurrentLine first,
        ''' otherwise the value comes from whichever line was last selected.
        ''' </summary>
        Shared Function GetFieldValue(Name As String, ByRef l As SAPbobsCOM.Document_Lines) As Object
            For i As Integer = 0 To l.UserFields.Fields.Count - 1
                Dim field As SAPbobsCOM.Field = l.UserFields.Fields.Item(i)
                If field.Name = "U_" & Name Then Return field.Value
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Sets the user field on the current line only, with the same silent no-op for unknown
        ''' names as the document overload.
        ''' </summary>
        Shared Sub SetFieldValue(Name As String, value As Object, ByRef l As SAPbobsCOM.Document_Lines)
            For i As Integer = 0 To l.UserFields.Fields.Count - 1
                Dim field As SAPbobsCOM.Field = l.UserFields.Fields.Item(i)
                If field.Name = "U_" & Name Then field.Value = value
            Next
        End Sub

        ''' <summary>
        ''' Late-bound overload that works with any object exposing UserFields.Fields, such as
        ''' installments or other business objects. Arguments typed exactly as Documents or
        ''' Document_Lines bind to the typed overloads instead. An object without that member fails
        ''' only at run time.
        ''' </summary>
        Shared Function GetFieldValue(Name As String, ByRef l As Object) As Object
            For i As Integer = 0 To l.UserFields.Fields.Count - 1
                Dim field As SAPbobsCOM.Field = l.UserFields.Fields.Item(i)
                If field.Name = "U_" & Name Then Return field.Value
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Looks up one value by AbsEntry and returns the first column. An empty string stands for
        ''' "not found", so callers cannot tell a missing row from an empty stored value.
        ''' </summary>
        Shared Function GetNfmCode(AbsEntry As Integer) As String
            Try
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetNfmCode.R"), AbsEntry)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)
                If Not rs.EoF Then
                    Return rs.Fields.Item(0).Value
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Two-step lookup of the model code through the document's base document. The first query
        ''' returns the BaseEntry and BaseType columns for the document. When BaseEntry is positive,
        ''' a second query reads NfmCode from the base document's table.
        ''' </summary>
        Shared Function GetNfmCodeBaseDoc(DocEntry As Integer, ObjType As Integer) As String
            Try
                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany

                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetNfmCodeBaseDoc.R"), GetTableName(ObjType), DocEntry)
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                If Not rs.EoF Then
                    ' Columns are read by name, so the R template must alias them exactly as
                    ' "BaseEntry" and "BaseType". Only the first returned row is considered.
                    Dim BaseEntry As Integer = rs.Fields.Item("BaseEntry").Value

                    ' A base entry of zero or less means no base document, and the method falls
                    ' through to the empty result.
                    If BaseEntry > 0 Then
                        ' BaseType is the numeric object type and is passed straight to
                        ' GetTableName. For example, 15 is oDeliveryNotes, which gives "DLN". A
                        ' base type outside the eight supported ones makes GetTableName throw
                        ' instead of returning empty.
                        Dim BaseType As Integer = rs.Fields.Item("BaseType").Value
                        Dim qBase As String = String.Format(QueryController.GetQuery("DocumentController.GetNfmCodeBaseDoc.R2"), GetTableName(BaseType), BaseEntry)
                        Dim rsBase As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                        rsBase.DoQuery(qBase)

                        If Not rsBase.EoF Then
                            Return rsBase.Fields.Item("NfmCode").Value
                        End If
                    End If
                End If

                ' Reached when the document row, a positive base entry or the base row is missing.
                ' All three cases look the same to the caller.
                Return String.Empty
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the description stored for a CFOP code, or an empty string when the code has no
        ''' row.
        ''' </summary>
        Shared Function GetNatureOfOperation(CFOPCode As String) As String
            Try
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetNatureOfOperation.R"), CFOPCode)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)
                If Not rs.EoF Then
                    Return rs.Fields.Item(0).Value
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Classifies the document's installments into a small code. It returns 0 for a single
        ''' installment due on the document's TaxDate whose payment terms define no installments. It
        ''' returns 1 for a single installment otherwise, or for more than one installment. It
        ''' returns 2 when installments cannot be read or there are none.
        ''' </summary>
        Shared Function GetCTePaymentMethod(ByRef doc As SAPbobsCOM.Documents) As Integer
            Dim objInstallments As SAPbobsCOM.Document_Installments
            ' Reading Installments can throw for documents or states that do not support it. The
            ' exception is swallowed and treated like "no installments", which yields 2.
            Try
                objInstallments = doc.Installments
            Catch
                objInstallments = Nothing
            End Try

            If objInstallments Is Nothing Then Return 2

            ' Example: one installment due on TaxDate with terms that GetInstallmentsQty reports
            ' as 0 gives 0. The same installment due on a later date gives 1.
            If doc.Installments.Count = 1 Then
                ' Positions the collection on its only line. Without this, DueDate would be read
                ' from whatever line was last current.
                doc.Installments.SetCurrentLine(0)

                If doc.Installments.DueDate = doc.TaxDate And GetInstallmentsQty(doc.PaymentGroupCode) = 0 Then
                    Return 0
                Else
                    Return 1
                End If
            ElseIf doc.Installments.Count > 1 Then
                Return 1
            Else
                Return 2
            End If
        End Function

        ''' <summary>
        ''' Reads the installment quantity for the payment terms. When DBName is given, a
        ''' "[name].dbo." prefix is built for placeholder {1} so the query can target another
        ''' database; for example, DBName "X" gives "[X].dbo.". Null or empty leaves the prefix
        ''' empty, which means the current database.
        ''' </summary>
        Shared Function GetInstallmentsQty(PaymentGroupCode As Integer, Optional DBName As String = Nothing) As Integer
            Try
                Dim newDBName As String = ""
                If Not String.IsNullOrEmpty(DBName) Then newDBName = String.Format("[{0}].dbo.", DBName)

                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetInstallmentsQty.R"), PaymentGroupCode, newDBName)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                ' No row gives 0, which GetCTePaymentMethod treats the same as terms with zero
                ' installments.
                If rs.EoF Then
                    Return 0
                Else
                    Return rs.Fields.Item(0).Value
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the name for an expense code, or an empty string when the code is unknown.
        ''' </summary>
        Shared Function GetExpnsName(ExpnsCode As String) As String
            Try
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetExpnsName.R"), ExpnsCode)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)
                If Not rs.EoF Then
                    Return rs.Fields.Item(0).Value
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the name for a withholding tax code, or an empty string when the code is
        ''' unknown.
        ''' </summary>
        Shared Function GetWTName(WTCode As String) As String
            Try
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetWTName.R"), WTCode)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                If Not rs.EoF Then
                    Return rs.Fields.Item(0).Value
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Computes an approximate tax amount from a percentage stored per item and state. The
        ''' query returns the rate as a percentage, and the result is that rate divided by 100 times
        ''' RefValue.
        ''' </summary>
        Shared Function GetIBPTValue(Country As String, ItemCode As String, RefValue As Double, State As String) As Double
            Try
                Dim Value As Double = 0.0
#Region "Define Table"
                ' The table expression defaults to template R2. It switches to R3 only for a
                ' non-empty country other than "BR", so a null or empty country is handled like
                ' "BR".
                Dim Table As String = QueryController.GetQuery("Document.Controller.GetIBPTValue.R2")

                If Not String.IsNullOrEmpty(Country) Then
                    If Country <> "BR" Then
                        Table = QueryController.GetQuery("Document.Controller.GetIBPTValue.R3")
                    End If
                End If
#End Region

                ' Placeholders are {0} table expression, {1} ItemCode and {2} State.
                Dim q As String = String.Format(QueryController.GetQuery("Document.Controller.GetIBPTValue.R"), Table, ItemCode, State)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)
                If Not rs.EoF Then
                    Value = rs.Fields.Item(0).Value
                End If

                ' Example: a rate of 13.45 and RefValue 200 give 0.1345 × 200 = 26.9. When no row
                ' is found the rate stays 0 and the result is 0.
                Return (Value / 100) * RefValue

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the tax rows of a document as a DataTable. DocEntry arrives as text and is
        ''' placed into {0} unchanged, and the table code goes into {1}.
        ''' </summary>
        Shared Function GetTaxes(DocEntry As String, ObjType As SAPbobsCOM.BoObjectTypes, FieldNamePresumedCreditINV4 As String) As DataTable
            Try
                ' {2} of the main query always receives a numeric expression. Without a field name
                ' it is the literal 0.0, so the column still exists and can be summed. With a
                ' name, template R2 is formatted around that field name.
                Dim espaco As String = IIf(String.IsNullOrEmpty(FieldNamePresumedCreditINV4), "0.0", String.Format(QueryController.GetQuery("DocumentController.GetTaxes.R2"), FieldNamePresumedCreditINV4))
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetTaxes.R"), DocEntry, GetTableName(ObjType), espaco)

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                ' RecordsetConverterHelper copies the recordset into a DataTable. An empty result
                ' therefore gives a table without rows rather than Nothing.
                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same shape as GetTaxes, but the main template is GetTaxesFed.R. It reuses GetTaxes.R2
        ''' for the presumed-credit expression, so editing that template changes both methods.
        ''' </summary>
        Shared Function GetTaxes_Fed(DocEntry As String, ObjType As SAPbobsCOM.BoObjectTypes, FieldNamePresumedCreditINV4 As String) As DataTable
            Try
                Dim Espaco As String = IIf(String.IsNullOrEmpty(FieldNamePresumedCreditINV4), "0.0", String.Format(QueryController.GetQuery("DocumentController.GetTaxes.R2"), FieldNamePresumedCreditINV4))
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.GetTaxesFed.R"), DocEntry, GetTableName(ObjType), Espaco)
                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list query returned as a DataTable, using the same recordset conversion as
        ''' the other list methods.
        ''' </summary>
        Shared Function GetNFModels() As DataTable
            Try
                Dim q As String = QueryController.GetQuery("DocumentController.GetNFModels.R")

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list query for vehicles, converted to a DataTable.
        ''' </summary>
        Shared Function GetVehicles() As DataTable
            Try
                Dim q As String = QueryController.GetQuery("DocumentController.GetVehicles.R")

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list query for ports, converted to a DataTable.
        ''' </summary>
        Shared Function GetPorts() As DataTable
            Try
                Dim q As String = QueryController.GetQuery("DocumentController.GetPorts.R")

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the SQL for one control-panel category in layers. The inner filter is formatted
        ''' from R with the start date (date part plus a midnight time) and the model code. It may
        ''' then be wrapped by the Compor template and by the branch template R2. Finally it is
        ''' placed into the shared control-panel template as {0} fields, {1} filter, {2} fixed part
        ''' and {3} tail.
        ''' </summary>
        Shared Function GetQueryCTesWaitingSendingSefaz(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesWaitingSendingSefaz.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)

            ' The wrap is decided only by whether OINV has the user field U_LORLEZA_COMPOR,
            ' whatever the document type. The Compor template receives the previous filter as {0}.
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            ' The branch wrap goes around the Compor-wrapped text, so the order of these two steps
            ' shapes the final nesting. BPLId fills {1}.
            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesWaitingSendingSefaz.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTesWaitingSendingSefaz.R3")
            ' OnlyCount selects the R4 count field list and an empty tail. Otherwise the field
            ' list shared by all categories is used with the R5 tail. Both templates in each IIf
            ' are loaded even though one is discarded.
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTesWaitingSendingSefaz.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTesWaitingSendingSefaz.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count overload: runs the text built with OnlyCount = True and returns the first column,
        ''' or 0 when no row comes back. Each category has this pair of overloads, text with two
        ''' arguments and count with one.
        ''' </summary>
        Shared Function GetQueryCTesWaitingSendingSefaz(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTesWaitingSendingSefaz(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction as the waiting-for-sending category, using the PendingSefaz
        ''' template keys.
        ''' </summary>
        Shared Function GetQueryCTesPendingSefaz(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesPendingSefaz.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesPendingSefaz.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTesPendingSefaz.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTesPendingSefaz.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTesPendingSefaz.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the pending category, with 0 when the query returns no row.
        ''' </summary>
        Shared Function GetQueryCTesPendingSefaz(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTesPendingSefaz(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, using the templates for documents in contingency with a
        ''' printed DACTe.
        ''' </summary>
        Shared Function GetQueryCTesInContingencyWithPrintedDACTe(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithPrintedDACTe.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithPrintedDACTe.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithPrintedDACTe.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithPrintedDACTe.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithPrintedDACTe.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the contingency-with-printed-DACTe category, with 0 when the query returns no
        ''' row.
        ''' </summary>
        Shared Function GetQueryCTesInContingencyWithPrintedDACTe(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTesInContingencyWithPrintedDACTe(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, using the templates for documents in contingency without a
        ''' printed DACTe.
        ''' </summary>
        Shared Function GetQueryCTesInContingencyWithoutPrintedDACTe(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the contingency-without-printed-DACTe category, with 0 when the query returns
        ''' no row.
        ''' </summary>
        Shared Function GetQueryCTesInContingencyWithoutPrintedDACTe(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTesInContingencyWithoutPrintedDACTe(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, using the templates for authorized documents without a
        ''' printed DACTe.
        ''' </summary>
        Shared Function GetQueryAuthorizedCTEsWithoutPrintedDACTe(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the authorized-without-DACTe category, with 0 when the query returns no row.
        ''' </summary>
        Shared Function GetQueryAuthorizedCTEsWithoutPrintedDACTe(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryAuthorizedCTEsWithoutPrintedDACTe(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, using the templates for authorized events not sent to the
        ''' business partner.
        ''' </summary>
        Shared Function GetQueryCTeAuthorizedEventsNotSentToBP(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the events category, with 0 when the query returns no row.
        ''' </summary>
        Shared Function GetQueryCTeAuthorizedEventsNotSentToBP(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTeAuthorizedEventsNotSentToBP(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction for canceled documents not sent. Its own template keys are
        ''' written with a lowercase "controller" and must match the stored keys exactly as spelled
        ''' here.
        ''' </summary>
        Shared Function GetCTesCanceledQtyNotSentSefaz(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("Documentcontroller.GetQueryCanceledCTesNotSentSefaz.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("Documentcontroller.GetQueryCanceledCTesNotSentSefaz.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("Documentcontroller.GetQueryCanceledCTesNotSentSefaz.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("Documentcontroller.GetQueryCanceledCTesNotSentSefaz.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("Documentcontroller.GetQueryCanceledCTesNotSentSefaz.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the canceled category, with 0 when the query returns no row.
        ''' </summary>
        Shared Function GetCTesCanceledQtyNotSentSefaz(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetCTesCanceledQtyNotSentSefaz(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, except that R receives only the start date. Config.NfmCode is
        ''' not passed into this category's filter.
        ''' </summary>
        Shared Function GetQueryCTesRejectedOrDenied(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesRejectedOrDenied.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"))
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesRejectedOrDenied.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTesRejectedOrDenied.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTesRejectedOrDenied.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTesRejectedOrDenied.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the rejected or denied category, with 0 when the query returns no row.
        ''' </summary>
        Shared Function GetQueryCTesRejectedOrDenied(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTesRejectedOrDenied(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Same layered construction, using the templates for external documents without an access
        ''' key.
        ''' </summary>
        Shared Function GetQueryCTeExternalWithoutAccessKey(ByRef Config As Models.ConfigCTeModel, OnlyCount As Boolean) As String
            Dim Inicio As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeExternalWithoutAccessKey.R"), Config.InicioOpe.ToString("yyyy-MM-ddT00:00:00"), Config.NfmCode)
            If UserTableControllerx.FieldExists("OINV", "U_LORLEZA_COMPOR") Then

                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTesCompor"), Inicio)
            End If

            If SubMain.IsMultiBranch Then
                Inicio = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeExternalWithoutAccessKey.R2"), Inicio, Config.BPLId)
            End If

            Dim Fixed As String = QueryController.GetQuery("DocumentController.GetQueryCTeExternalWithoutAccessKey.R3")
            Dim Fields As String = IIf(OnlyCount, QueryController.GetQuery("DocumentController.GetQueryCTeExternalWithoutAccessKey.R4"), QueryController.GetQuery("DocumentController.GetQueryCTeControlPanelFields.R"))
            Dim Fim As String = IIf(OnlyCount, "", QueryController.GetQuery("DocumentController.GetQueryCTeExternalWithoutAccessKey.R5"))
            Dim Retorno As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryCTeControlPanel.R"), Fields, Inicio, Fixed, Fim)

            Return Retorno
        End Function

        ''' <summary>
        ''' Count for the external-without-access-key category, with 0 when the query returns no
        ''' row.
        ''' </summary>
        Shared Function GetQueryCTeExternalWithoutAccessKey(ByRef Config As Models.ConfigCTeModel) As Integer
            Dim q As String = GetQueryCTeExternalWithoutAccessKey(Config, True)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' True when the query returns at least one row for the given docEntry ({0}) and objType
        ''' ({1}). There is no Try block, so query errors reach the caller directly.
        ''' </summary>
        Shared Function ExistsCTeData(docEntry As String, objType As Integer) As Boolean
            Dim q As String = String.Format(QueryController.GetQuery("DocumentController.ExistsCTeData.R"), docEntry, objType)

            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(q)

            Return Not rs.EoF

        End Function

        ''' <summary>
        ''' Parameterless list query converted to a DataTable.
        ''' </summary>
        Shared Function GetONFM() As DataTable
            Try
                Dim q As String = QueryController.GetQuery("DocumentController.GetONFM")

                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(q)

                Return New Helpers.RecordsetConverterHelper(rs).GetDataTable

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the SQL for the document import list from the filters in p. It resolves the table
        ''' code from p.tpDoc and picks a base template for the import type. It then appends
        ''' optional filter fragments in a fixed order and always ends with R10. Each fragment is
        ''' plain text added after the previous one, so the order of appends is the order in the
        ''' SQL.
        ''' </summary>
        Shared Function GetQueryDocuments(p As QueryParameters, tpDocImp As Forms.AGLCTeDocSAP.TpDocImport) As String
            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim CompanyDB = oComp.CompanyDB
            Dim ObjType = GetObjectTypeDocument(p.tpDoc)
            Dim TableName = GetTableName(ObjType)
            Dim TaxOne As String = ""
            Dim SBOTaxOne As String = ""

            ' When GetInCCC returns anything other than exactly "Y" (including the "N" fallback),
            ' two quoted schema prefixes are set. They are used by R14 and by GetEntidadeId. With
            ' "Y" both stay empty.
            If GetInCCC() <> "Y" Then
                TaxOne = """DBInvOne""."
                SBOTaxOne = """SBO_TaxOne""."
            End If

            ' The NFe listing requires a registered entity for the branch. Without one it throws
            ' before any SQL is built.
            If tpDocImp = Forms.AGLCTeDocSAP.TpDocImport.NFe AndAlso Not GetEntidadeId(SBOTaxOne, p.IdFilial) Then
                Throw New Exception("Listagem NF-e somente com Entidade cadastrada no TaxPlus")
            End If

            ' R14 receives the two prefixes and the company database name. R15 is formatted with
            ' no arguments, so any brace in it must be doubled or String.Format throws.
            Dim Inicio1 = String.Format(QueryController.GetQuery("DocumentController.GetQueryDocuments.R14"), SBOTaxOne, TaxOne, CompanyDB)
            Dim Fim2 As String = String.Format(QueryController.GetQuery("DocumentController.GetQueryDocuments.R15"))
            Dim Bloco1 As New StringBuilder
            With Bloco1
                Select Case tpDocImp
                    Case Forms.AGLCTeDocSAP.TpDocImport.NFe
                        ' The NFe base template takes {0} table code, {1} branch fragment R13 (or
                        ' empty on single-branch), {2} opening block and {3} closing block.
                        If SubMain.IsMultiBranch Then
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R"), TableName, QueryController.GetQuery("DocumentController.GetQueryDocuments.R13"), Inicio1, Fim2)
                        Else
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R"), TableName, "", Inicio1, Fim2)
                        End If
                    Case Forms.AGLCTeDocSAP.TpDocImport.NfModelos01e04
                        If SubMain.IsMultiBranch Then
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments0104.R"), TableName, QueryController.GetQuery("DocumentController.GetQueryDocuments.R13"))
                        Else
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments0104.R"), TableName, "")
                        End If

                        ' A user-supplied model is passed as one value with any single quote
                        ' doubled, which is how SQL writes a quote inside a string literal. It
                        ' therefore always forms a single literal rather than a list.
                        If Not String.IsNullOrEmpty(p.ModDoc) Then
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R11"), p.ModDoc.Replace("'", "''"))
                        Else
                            ' The default passes the quote-comma-quote separators inside the
                            ' value. If R11 wraps {0} in quotes, this yields four literals: 1, 4,
                            ' 01 and 04. That covers both one- and two-digit spellings of models 1
                            ' and 4.
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R11"), "1','4','01','04")
                        End If
                    Case Else
                        If SubMain.IsMultiBranch Then
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocumentsOutros.R"), TableName, QueryController.GetQuery("DocumentController.GetQueryDocuments.R13"))
                        Else
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocumentsOutros.R"), TableName, "")
                        End If

                        ' Other import types use the GetQueryDocumentsOutros.R base template and
                        ' the same R11 model filter.
                        If Not String.IsNullOrEmpty(p.ModDoc) Then
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R11"), p.ModDoc.Replace("'", "''"))
                        Else
                            ' The default list for other import types works the same way and
                            ' yields the five literals 00, 10, 59, 65 and 99.
                            .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R11"), "00','10','59','65','99")
                        End If
                End Select

                ' The branch filter is added only when a branch is chosen (non-zero) and the
                ' company is multi-branch. A zero IdFilial lists all branches.
                If p.IdFilial <> 0 And SubMain.IsMultiBranch Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R12"), p.IdFilial)
                End If

                ' Each text filter below is skipped when null or empty, and each value has its
                ' single quotes doubled before formatting.
                If Not String.IsNullOrEmpty(p.SeqDoc) Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R2"), p.SeqDoc.Replace("'", "''"))
                End If

                ' A "from" date equal to the default Date value means "no filter". Only the "from"
                ' date is tested: the "to" date is formatted as given, even if it was left at its
                ' default.
                If p.DtLanDe <> Nothing Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R3"), p.DtLanDe.ToString("yyyy-MM-ddT00:00:00"), p.DtLanAte.ToString("yyyy-MM-ddT00:00:00"))
                End If

                ' The entry/exit date range follows the same rule: only DtEntSaiDe is tested, and
                ' DtEntSaiAte is used as given.
                If p.DtEntSaiDe <> Nothing Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R4"), p.DtEntSaiDe.ToString("yyyy-MM-ddT00:00:00"), p.DtEntSaiAte.ToString("yyyy-MM-ddT00:00:00"))
                End If

                ' For NFe the model goes into the R5 fragment here, since the NFe branch above did
                ' not use R11.
                If Not String.IsNullOrEmpty(p.ModDoc) AndAlso tpDocImp = Forms.AGLCTeDocSAP.TpDocImport.NFe Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R5"), p.ModDoc.Replace("'", "''"))
                End If

                ' Numeric filters use zero or less as "not set".
                If p.DocNum > 0 Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R6"), p.DocNum)
                End If

                ' Series filter, applied only when SerieNf is non-empty.
                If Not String.IsNullOrEmpty(p.SerieNf) Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R7"), p.SerieNf.Replace("'", "''"))
                End If

                If p.NumNf > 0 Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R8"), p.NumNf)
                End If

                ' Business partner filter, applied only when CardCode is non-empty.
                If Not String.IsNullOrEmpty(p.CardCode) Then
                    .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R9"), p.CardCode.Replace("'", "''"))
                End If
                ' Always appended last. It is formatted with no arguments, so literal braces in
                ' R10 must be doubled.
                .AppendFormat(QueryController.GetQuery("DocumentController.GetQueryDocuments.R10"))
            End With

            Return Bloco1.ToString()
        End Function

        ''' <summary>
        ''' Returns True when the entity query returns a row. On a single-branch company the branch
        ''' is forced to 0 before querying. The values go to an overload of QueryController.GetQuery
        ''' as extra arguments instead of through String.Format.
        ''' </summary>
        Shared Function GetEntidadeId(taxOne As String, IdFilial As Integer) As Boolean
            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            If Not SubMain.IsMultiBranch Then
                IdFilial = 0
            End If

            Dim q As String = QueryController.GetQuery("DocumentController.GetEntidade.R", taxOne, IdFilial, oComp.CompanyDB)
            rs.DoQuery(q)

            If Not rs.EoF Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads the U_IsHosted column of the first row, or returns "N" when the query returns
        ''' nothing. GetQueryDocuments compares the result with "Y" exactly.
        ''' </summary>
        Shared Function GetInCCC() As String
            Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Dim q As String = QueryController.GetQuery("DocumentController.GetINCCC")
            rs.DoQuery(q)

            If rs.EoF Then
                Return "N"
            Else
                Return rs.Fields.Item("U_IsHosted").Value
            End If
        End Function

        ''' <summary>
        ''' Returns the interstate destination ICMS rows of a document. It uses one of two query
        ''' layouts and returns Nothing when neither layout applies.
        ''' </summary>
        Public Shared Function GetTax_ICMS_UFDEST(DocEntry As String, ObjType As SAPbobsCOM.BoObjectTypes) As DataTable
            Try
                Dim oComp As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                Dim rs As SAPbobsCOM.Recordset = oComp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

                'Verifica se os impostos do ICMS UFDEST existem para o documento
                Dim q As String = String.Format(QueryController.GetQuery("DocumentController.Exists_ICMS_UFDEST.R"), DocEntry, GetTableName(ObjType))
                rs.DoQuery(q)
                ' When the Exists query finds rows, nine placeholder values go into R2. These are
                ' DocEntry, the table code and seven column expressions. Each expression uses
                ' COALESCE on an INV4 user column when that column exists, or the literal 0.0
                ' otherwise, so the query never refers to an absent column.
                If Not rs.EoF Then 'Já existe
                    ' espacos(8) declares indexes 0 to 8, nine elements, which String.Format maps
                    ' to {0} to {8}.
                    Dim espacos(8) As String
                    espacos(0) = DocEntry
                    espacos(1) = GetTableName(ObjType)
                    ' Column existence is always checked on INV4, whatever ObjType is.
                    espacos(2) = IIf(UserTableController.ColumnExists("INV4", "U_vBCUFDL"), "COALESCE(ICMS_UFDEST.""U_vBCUFDL"",0.0)", "0.0")
                    espacos(3) = IIf(UserTableController.ColumnExists("INV4", "U_pFCUFD"), "COALESCE(ICMS_UFDEST.""U_pFCUFD"",0.0)", "0.0")
                    espacos(4) = IIf(UserTableController.ColumnExists("INV4", "U_pICUFD"), "COALESCE(ICMS_UFDEST.""U_pICUFD"",0.0)", "0.0")
                    espacos(5) = IIf(UserTableController.ColumnExists("INV4", "U_pICIn"), "COALESCE(ICMS_UFDEST.""U_pICIn"",0.0)", "0.0")
                    espacos(6) = IIf(UserTableController.ColumnExists("INV4", "U_vFCUFDL"), "COALESCE(ICMS_UFDEST.""U_vFCUFDL"",0.0)", "0.0")
                    espacos(7) = IIf(UserTableController.ColumnExists("INV4", "U_vICUFDL"), "COALESCE(ICMS_UFDEST.""U_vICUFDL"",0.0)", "0.0")
                    espacos(8) = IIf(UserTableController.ColumnExists("INV4", "U_vICUFRL"), "COALESCE(ICMS_UFDEST.""U_vICUFRL"",0.0)", "0.0")

                    Dim q_ As String = String.Format(QueryController.GetQuery("DocumentController.GetTax_ICMS_UFDEST.R2"), espacos)

                    Dim oCompX As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                    Dim rsX As SAPbobsCOM.Recordset = oCompX.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                    rsX.DoQuery(q_)

                    Return New Helpers.RecordsetConverterHelper(rsX).GetDataTable
                Else
                    ' Otherwise the second layout needs the @LORLEZA_IMPOSTOS user table. Its
                    ' eight values (indexes 0 to 7) fill {0} to {7} of template R, again with 0.0
                    ' for missing INV4 columns.
                    If UserTableController.TableExistsByRS("@LORLEZA_IMPOSTOS") Then
                        Dim espacos(7) As String
                        espacos(0) = DocEntry
                        espacos(1) = GetTableName(ObjType)
                        espacos(2) = IIf(UserTableController.ColumnExists("INV4", "U_pIFCP"), "COALESCE(ICMS_UFDEST.""U_pIFCP"",0.0)", "0.0")
                        espacos(3) = IIf(UserTableController.ColumnExists("INV4", "U_pIUFDest"), "COALESCE(ICMS_UFDEST.""U_pIUFDest"",0.0)", "0.0")
                        espacos(4) = IIf(UserTableController.ColumnExists("INV4", "U_pIUFE"), "COALESCE(ICMS_UFDEST.""U_pIUFE"",0.0)", "0.0")
                        espacos(5) = IIf(UserTableController.ColumnExists("INV4", "U_pIPPint"), "COALESCE(ICMS_UFDEST.""U_pIPPint"",0.0)", "0.0")
                        espacos(6) = IIf(UserTableController.ColumnExists("INV4", "U_vIFCPL"), "COALESCE(ICMS_UFDEST.""U_vIFCPL"",0.0)", "0.0")
                        espacos(7) = IIf(UserTableController.ColumnExists("INV4", "U_vIUFRemL"), "COALESCE(ICMS_UFDEST.""U_vIUFRemL"",0.0)", "0.0")
                        Dim q_ As String = String.Format(QueryController.GetQuery("DocumentController.GetTax_ICMS_UFDEST.R"), espacos)

                        Dim oCompX As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
                        Dim rsX As SAPbobsCOM.Recordset = oCompX.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                        rsX.DoQuery(q_)

                        Return New Helpers.RecordsetConverterHelper(rsX).GetDataTable
                    Else
                        ' Neither layout applies, so callers must handle Nothing instead of an
                        ' empty table.
                        Return Nothing
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the label shown for each document type: purchase types start with "Entrada" and
        ''' sales types with "Saída". Any value outside the eleven members gives an empty string.
        ''' </summary>
        Public Shared Function GetTypeDocDescription(tpDoc As enDocType) As String
            Select Case tpDoc
                Case enDocType.PurchaseDeliveryNotes
                    Return "Entrada - Recebimento de Mercadoria"
                Case enDocType.PurchaseInvoices
                    Return "Entrada - Nota Fiscal de Entrada"
                Case enDocType.PurchaseReturns
                    Return "Entrada - Devolução de Mercadoria"
                Case enDocType.PurchaseCreditNotes
                    Return "Entrada - Devolução de Nota Fiscal de Entrada"
                Case enDocType.FuturePurchaseInvoices
                    Return "Entrada - Nota Fiscal de Recebimento Futuro"
                Case enDocType.DeliveryNotes
                    Return "Saída - Entrega"
                Case enDocType.Invoice
                    Return "Saída - Nota Fiscal de Saída"
                Case enDocType.PaymentInvoice
                    Return "Saída - Nota Fiscal de Saída + Pagamento"
                Case enDocType.ReturnDoc
                    Return "Saída - Devolução de Mercadoria"
                Case enDocType.CreditNotes
                    Return "Saída - Devolução de Nota Fiscal de Saída"
                Case enDocType.FutureInvoice
                    Return "Saída - Nota Fiscal de Entrega Futura"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps each enDocType to its DI API object type. The three invoice variants collapse to
        ''' oInvoices, and the two purchase invoice variants collapse to oPurchaseInvoices. An
        ''' unknown value returns Nothing, the enum's default, which GetTableName then rejects.
        ''' </summary>
        Public Shared Function GetObjectTypeDocument(DocType As enDocType) As SAPbobsCOM.BoObjectTypes
            Select Case DocType
                Case enDocType.DeliveryNotes
                    Return SAPbobsCOM.BoObjectTypes.oDeliveryNotes
                Case enDocType.Invoice
                    Return SAPbobsCOM.BoObjectTypes.oInvoices
                Case enDocType.PaymentInvoice
                    Return SAPbobsCOM.BoObjectTypes.oInvoices
                Case enDocType.ReturnDoc
                    Return SAPbobsCOM.BoObjectTypes.oReturns
                Case enDocType.CreditNotes
                    Return SAPbobsCOM.BoObjectTypes.oCreditNotes
                Case enDocType.FutureInvoice
                    Return SAPbobsCOM.BoObjectTypes.oInvoices
                Case enDocType.PurchaseDeliveryNotes
                    Return SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes
                Case enDocType.PurchaseReturns
                    Return SAPbobsCOM.BoObjectTypes.oPurchaseReturns
                Case enDocType.PurchaseInvoices
                    Return SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
                Case enDocType.PurchaseCreditNotes
                    Return SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes
                Case enDocType.FuturePurchaseInvoices
                    Return SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
                Case Else
                    Return Nothing
            End Select
        End Function

#End Region

        ''' <summary>
        ''' Private constructor: no instance can be created from outside the class, and the methods
        ''' are called through the type name.
        ''' </summary>
        Private Sub New()

        End Sub

#Region "Classes"

        ''' <summary>
        ''' Filter values for GetQueryDocuments. An empty string, zero or the default Date means "no
        ''' filter" for each field. The "to" dates are read only when the matching "from" date is
        ''' set. tpDoc chooses the table, and its default of 0 is PurchaseDeliveryNotes.
        ''' </summary>
        Public Class QueryParameters

            Public Property IdFilial As Integer
            Public Property tpDoc As enDocType
            Public Property SeqDoc As String
            Public Property ModDoc As String
            Public Property DocNum As Long
            Public Property SerieNf As String
            Public Property NumNf As Integer
            Public Property DtLanDe As Date
            Public Property DtLanAte As Date
            Public Property DtEntSaiDe As Date
            Public Property DtEntSaiAte As Date
            Public Property CardCode As String

        End Class

#End Region

#Region "Enums"

        ''' <summary>
        ''' Document kinds used by the import screen: purchase kinds are 0 to 4 and sales kinds are
        ''' 5 to 10. GetObjectTypeDocument and GetTypeDocDescription each handle all eleven values.
        ''' </summary>
        Public Enum enDocType As Integer
            PurchaseDeliveryNotes = 0
            PurchaseInvoices = 1
            PurchaseReturns = 2
            PurchaseCreditNotes = 3
            FuturePurchaseInvoices = 4
            DeliveryNotes = 5
            Invoice = 6
            PaymentInvoice = 7
            ReturnDoc = 8
            CreditNotes = 9
            FutureInvoice = 10
        End Enum

#End Region

    End Class
End Namespace
