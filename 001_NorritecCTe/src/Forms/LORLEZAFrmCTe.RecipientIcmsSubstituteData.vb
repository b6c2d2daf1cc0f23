' Fills and binds the form's recipient, delivery-place, ICMS and substitute-CT-e user-table data
' sources for this partial form class. Each Load method adds its DBDataSource on first use and
' stops when the header source _DsIde is empty. Otherwise it queries the rows matching
' GetConditionsDoc and, when none are stored yet, inserts one default row stamped with the
' document's DocEntry and ObjType. The SetDataSource methods then bind text items to those
' sources, so they need the matching Load to have run first, and the GetFieldsMap functions list
' each table's columns and types. The ICMS load seeds tax values from the document's tax table,
' and the substitute-CT-e section enables or disables its fields from the bound U_tomaICMS value.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Helpers
Imports SAPbouiCOM

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Lists the columns, types and a flag for a table shaped like the recipient map below, but
        ''' without U_ISUF and U_locEntrega. The third argument is True only for U_DocEntry and
        ''' U_ObjType, the two columns the Load methods stamp from the document.
        ''' </summary>
        Private Function GetFieldsMapReceb() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Fields
        End Function

#Region "Destinatário"


        ''' <summary>
        ''' Carrega datasource do destinatário a partir do objeto do SAP
        ''' </summary>
        Private Sub LoadDataSourceDest()
            ' The data source is added to the form only once. Later calls reuse it and just run
            ' the query again, so calling this method repeatedly refreshes the rows rather than
            ' adding more sources.
            If _DsDest Is Nothing Then
                _DsDest = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_DEST")
            End If

            'Código do cabeçalho pode não estar preenchido ainda, 
            ' para casos de abertura de documento para inclusão
            If _DsIde.Size = 0 Then
                ' Leaving here still leaves _DsDest created, so SetDataSourceDest can read its
                ' TableName even while the document is still being added.
                Exit Sub
            End If

            ' Replaces the source's rows with those stored for the current document, filtered by
            ' GetConditionsDoc.
            _DsDest.Query(GetConditionsDoc())

            If _DsDest.Size = 0 Then
                ' With nothing stored yet, one blank row is inserted at index 0 so the bound items
                ' have a record to edit. It is stamped with the document keys so the row belongs
                ' to this document when it is saved.
                _DsDest.InsertRecord(0)
                _DsDest.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsDest.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                ' U_locEntrega starts as "0". It appears in GetFieldsMapDest but has no item bound
                ' to it in SetDataSourceDest.
                _DsDest.SetValue("U_locEntrega", 0, "0")
            End If
        End Sub

        Private Sub SetDataSourceDest()
            ' Every binding reads _DsDest.TableName, so LoadDataSourceDest must have run first to
            ' create the source.
            txt170.DataBind.SetBound(True, _DsDest.TableName, "U_CNPJ")
            txt171.DataBind.SetBound(True, _DsDest.TableName, "U_CPF")
            txt172.DataBind.SetBound(True, _DsDest.TableName, "U_IE")
            txt173.DataBind.SetBound(True, _DsDest.TableName, "U_xNome")
            txt174.DataBind.SetBound(True, _DsDest.TableName, "U_fone")
            txt175.DataBind.SetBound(True, _DsDest.TableName, "U_ISUF")
            txt176.DataBind.SetBound(True, _DsDest.TableName, "U_email")
            txt177.DataBind.SetBound(True, _DsDest.TableName, "U_xLgr")
            txt178.DataBind.SetBound(True, _DsDest.TableName, "U_nro")
            txt179.DataBind.SetBound(True, _DsDest.TableName, "U_xCpl")
            txt180.DataBind.SetBound(True, _DsDest.TableName, "U_xBairro")
            txt181.DataBind.SetBound(True, _DsDest.TableName, "U_cMun")
            txt182.DataBind.SetBound(True, _DsDest.TableName, "U_xMun")
            txt183.DataBind.SetBound(True, _DsDest.TableName, "U_CEP")
            txt184.DataBind.SetBound(True, _DsDest.TableName, "U_UF")
            txt185.DataBind.SetBound(True, _DsDest.TableName, "U_cPais")
            txt186.DataBind.SetBound(True, _DsDest.TableName, "U_xPais")
            txt187.DataBind.SetBound(True, _DsDest.TableName, "U_CardCode")
        End Sub
        ''' <summary>
        ''' Same columns as the map above, plus U_ISUF, which txt175 edits, and U_locEntrega, the
        ''' column defaulted to "0" in LoadDataSourceDest.
        ''' </summary>
        Private Function GetFieldsMapDest() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_ISUF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_locEntrega", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            Return Fields
        End Function

#End Region


#Region "Local de Entrega"


        ''' <summary>
        ''' Carrega datasource do Local de Entrega a partir do objeto do SAP
        ''' </summary>
        Private Sub LoadDataSourceLocEnt()
            ' Follows the same create-once, query-again pattern as LoadDataSourceDest.
            If _DsLocEnt Is Nothing Then
                _DsLocEnt = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LOCENT")
            End If

            'Código do cabeçalho pode não estar preenchido ainda, 
            ' para casos de abertura de documento para inclusão
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            _DsLocEnt.Query(GetConditionsDoc())

            ' Unlike the recipient row, a new delivery-place row gets only the two document keys
            ' and no other default.
            If _DsLocEnt.Size = 0 Then
                _DsLocEnt.InsertRecord(0)
                _DsLocEnt.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsLocEnt.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            End If
        End Sub

        ''' <summary>
        ''' A shorter column set than the recipient map, with no IE, phone, e-mail, ISUF, CEP or
        ''' country columns.
        ''' </summary>
        Private Function GetFieldsMapLocEnt() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            Return Fields
        End Function


#End Region

#Region "ICMS"

        ''' <summary>
        ''' Carrega datasource do ICMS a partir do objeto do SAP
        ''' </summary>
        Private Sub LoadDataSourceICMS()
            If _DsICMS Is Nothing Then
                _DsICMS = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS")
            End If

            'Código do cabeçalho pode não estar preenchido ainda, 
            ' para casos de abertura de documento para inclusão
            If _DsIde.Size = 0 Then
                ' Exiting here also skips the ValidateCST call at the end of the method.
                Exit Sub
            End If

            _DsICMS.Query(GetConditionsDoc())

            ' Only a new record is seeded from the document's taxes. Once a row is stored, its
            ' saved values are read back and are not recalculated.
            If _DsICMS.Size = 0 Then
                Dim CST As String
                'Quando for create do documento e não tiver linhas ainda, indexOutOfRange
                _DsICMS.InsertRecord(0)
                _DsICMS.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsICMS.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                ' Keeps the last two characters of the line's CST code, so "090" becomes "90",
                ' matching the two-character codes offered by AddValidValuesCST.
                CST = Right(_Doc.Lines.CSTCode, 2)

                ' Each value stays empty unless the lookup below finds exactly one ICMS-type row,
                ' and in that case the empty strings are what gets written.
                Dim BaseIcmsReduzida As String = ""
                Dim ValorBaseIcmsReduzido As String = ""
                Dim ValorAliquotaIcms As String = ""
                Dim ValorImpostoIcms As String = ""
                Dim CreditoPresumidoOutorgado As String = ""

                If Not String.IsNullOrEmpty(CST) Then
                    ' Fetches the document's tax rows, passing the configured field name for the
                    ' presumed credit. The Using block disposes the table once the values are
                    ' read.
                    Using t As System.Data.DataTable = DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)
                        If t.Rows.Count > 0 Then
                            ' Values are copied only when the CST is found in this comma list. For
                            ' codes such as 40, 41, 51 or SN, the five value columns stay empty
                            ' while U_CST is still set.
                            If Not "00,20,60,80,81,90".IndexOf(CST) = -1 Then
                                ' Rows of any of the three ICMS tax types count. If the document
                                ' carries more than one such row, the Length check fails and
                                ' nothing is copied.
                                Dim tIcms() As DataRow = t.Select("[Tipo de Imposto]='ICMS' or [Tipo de Imposto]='ICMS-ST' or [Tipo de Imposto]='ICMS Dif'")
                                If tIcms.Length = 1 Then
                                    ' FormatNumber uses the regional separators, then the dots are
                                    ' stripped and the comma becomes a dot. With a comma decimal
                                    ' separator, 1234.5 at four places reads "1.234,5000" and ends
                                    ' as "1234.5000".
                                    BaseIcmsReduzida = FormatNumber(tIcms(0).Item("Percentual de redução BC"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", ".")
                                    ' Money amounts keep two places, so "12.345,67" becomes
                                    ' "12345.67", while the reduction and rate percentages keep
                                    ' four.
                                    ValorBaseIcmsReduzido = FormatNumber(tIcms(0).Item("Valor da BC"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", ".")
                                    ValorAliquotaIcms = FormatNumber(tIcms(0).Item("Alíquota"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", ".")
                                    ValorImpostoIcms = FormatNumber(tIcms(0).Item("Valor do Imposto"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", ".")
                                    CreditoPresumidoOutorgado = FormatNumber(tIcms(0).Item("Crédito Outorgado/Presumido"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", ".")
                                End If
                            End If
                        End If
                    End Using

                End If

                ' These six writes run whether or not the lookup matched, so a new row leaves this
                ' branch with its CST and the five value columns set, possibly to empty strings.
                _DsICMS.SetValue("U_CST", 0, CST)
                _DsICMS.SetValue("U_pRedBC", 0, BaseIcmsReduzida)
                _DsICMS.SetValue("U_vBC", 0, ValorBaseIcmsReduzido)
                _DsICMS.SetValue("U_pICMS", 0, ValorAliquotaIcms)
                _DsICMS.SetValue("U_vICMS", 0, ValorImpostoIcms)
                _DsICMS.SetValue("U_vCred", 0, CreditoPresumidoOutorgado)
            End If

            ' Runs on every load that passes the header check, both for a freshly seeded row and
            ' for one read back from storage.
            ValidateCST()
        End Sub

        Private Sub SetDataSourceICMS()
            ' Binds to _DsICMS, so LoadDataSourceICMS must already have created it.
            txt290.DataBind.SetBound(True, _DsICMS.TableName, "U_CST")
            txt291.DataBind.SetBound(True, _DsICMS.TableName, "U_pRedBC")
            txt292.DataBind.SetBound(True, _DsICMS.TableName, "U_vBC")
            txt293.DataBind.SetBound(True, _DsICMS.TableName, "U_pICMS")
            txt294.DataBind.SetBound(True, _DsICMS.TableName, "U_vICMS")
            txt295.DataBind.SetBound(True, _DsICMS.TableName, "U_vCred")
        End Sub

        ''' <summary>
        ''' The five value columns are typed Double, while LoadDataSourceICMS writes them as strings
        ''' that use a dot decimal and no grouping.
        ''' </summary>
        Private Function GetFieldsMapICMS() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_CST", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_pRedBC", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vBC", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_pICMS", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vICMS", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vCred", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            Return Fields
        End Function

        Private Sub AddValidValuesCST()
            ' Offers the two-character codes that LoadDataSourceICMS can derive, plus SN. This
            ' method adds the entries without clearing any already present.
            txt290.SBOComboBox.ValidValues.Add("00", "Tributação normal ICMS")
            txt290.SBOComboBox.ValidValues.Add("20", "Tributação com BC reduzida do ICMS")
            txt290.SBOComboBox.ValidValues.Add("40", "ICMS isenção")
            txt290.SBOComboBox.ValidValues.Add("41", "ICMS não tributada")
            txt290.SBOComboBox.ValidValues.Add("51", "ICMS diferido")
            txt290.SBOComboBox.ValidValues.Add("60", "ICMS cobrado anteriormente por ST")
            txt290.SBOComboBox.ValidValues.Add("80", "ICMS atribuído ao tomador/3º por ST - CST(90)")
            txt290.SBOComboBox.ValidValues.Add("81", "ICMS devido à outra UF - CST(90)")
            txt290.SBOComboBox.ValidValues.Add("90", "ICMS outros")
            txt290.SBOComboBox.ValidValues.Add("SN", "Contribuiente do Simples Nacional")

        End Sub
#End Region


#Region "Doc Siginificante"


        ''' <summary>
        ''' Carrega datasource do documento significante do CT-e Substituição a partir do objeto do SAP
        ''' </summary>
        Private Sub LoadDataSourceInfCteSub()

            ' Follows the same create-once, query-again pattern as the other Load methods.
            If _DsInfCteSub Is Nothing Then
                _DsInfCteSub = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCTESUB")
            End If

            'Código do cabeçalho pode não estar preenchido ainda, 
            ' para casos de abertura de documento para inclusão
            If _DsIde.Size = 0 Then
                ' With no header rows, no default row is inserted, so U_tomaICMS stays unset until
                ' a document is loaded.
                Exit Sub
            End If

            _DsInfCteSub.Query(GetConditionsDoc())

            If _DsInfCteSub.Size = 0 Then
                _DsInfCteSub.InsertRecord(0)
                _DsInfCteSub.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsInfCteSub.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                ' U_tomaICMS starts as "0", the "Não informar" option, so ValidateTpCteSub keeps
                ' txt401 to txt410 disabled on a new record.
                _DsInfCteSub.SetValue("U_tomaICMS", 0, "0")
            End If

        End Sub

        Private Sub SetDataSourceInfCteSub()
            ' txt400 and txt411 are bound here but are never toggled by ValidateTpCteSub, unlike
            ' txt401 to txt410.
            txt400.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_chCte")
            txt401.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refNFe")
            txt402.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCte")
            txt403.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CNPJ")
            txt404.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CPF")
            txt405.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_mod")
            txt406.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_serie")
            txt407.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_subserie")
            txt408.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_nro")
            txt409.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_valor")
            txt410.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_dEmi")
            txt411.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCteAnu")
            txt414.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_tomaICMS")

        End Sub
        ''' <summary>
        ''' U_valor is typed Double and U_dEmi Date. U_tomaICMS comes last in the list but is the
        ''' column edited through the txt414 combo.
        ''' </summary>
        Private Function GetFieldsMapInfCteSub() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_refNFe", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_refCte", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_subserie", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_valor", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
            Fields.Add(New CrudUserTable.FieldType("U_refCteAnu", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
            Fields.Add(New CrudUserTable.FieldType("U_tomaICMS", GetType(String), False))
            Return Fields
        End Function

        Private Sub AddValidValuesTomaICMS()
            ' Removes every entry by index, from the last to the first, so each removal leaves the
            ' lower indices still to be visited unchanged. With three entries it removes 2, then
            ' 1, then 0. Clearing first means repeated calls end with exactly the two options
            ' below.
            For x As Integer = txt414.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
                txt414.SBOComboBox.ValidValues.Remove(x, BoSearchKey.psk_Index)
            Next

            txt414.SBOComboBox.ValidValues.Add("0", "Não informar")
            txt414.SBOComboBox.ValidValues.Add("1", "Contribuinte")

        End Sub

        Private Sub txt414_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt414.et_COMBO_SELECT
            ' Acts only on the event where ActionSuccess is set, after the selection has gone
            ' through, so the bound value read by ValidateTpCteSub reflects the choice.
            If pVal.ActionSuccess Then
                ValidateTpCteSub()
            End If
        End Sub

        Private Sub ValidateTpCteSub()
            ' Everything is disabled first, so any value other than "1", including "0" or an empty
            ' string, leaves these fields locked.
            txt401.Enabled = False
            txt402.Enabled = False
            txt403.Enabled = False
            txt404.Enabled = False
            txt405.Enabled = False
            txt406.Enabled = False
            txt407.Enabled = False
            txt408.Enabled = False
            txt409.Enabled = False
            txt410.Enabled = False

            ' Reads the bound data source rather than the combo itself, trimming any padding
            ' around the stored code before it is compared.
            Dim take As String = _DsInfCteSub.GetValue("U_tomaICMS", 0).Trim

            Select Case take
                ' Only "1", the "Contribuinte" option, reopens txt401 to txt410 for editing.
                Case "1"
                    txt401.Enabled = True
                    txt402.Enabled = True
                    txt403.Enabled = True
                    txt404.Enabled = True
                    txt405.Enabled = True
                    txt406.Enabled = True
                    txt407.Enabled = True
                    txt408.Enabled = True
                    txt409.Enabled = True
                    txt410.Enabled = True
            End Select
        End Sub

#End Region


    End Class
End Namespace
