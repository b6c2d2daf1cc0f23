' Shows and edits the stored tax data for one business document: identification totals and ICMS
' values kept in two user tables, each filtered by the document's entry number and object code.
' Show and Reload keep the document, read the branch configuration, then run a fixed sequence:
' query the data sources, bind the edit fields, fill the CST combo, load the grid and check the
' document. The identification source must be loaded first. That step builds the shared filter,
' and the ICMS step reuses both that filter and the start and end states read from the
' identification row. When the table has no ICMS row for the document yet, one is prefilled from
' the document's own tax lines.
Namespace Forms
    Partial Public Class AGLCTeOsFrSerImp
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Form Designer"

#End Region

        Private _carregarPn As Boolean = True

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Taken from the branch assigned to the document and read again on every Show or Reload,
        ''' so it always matches the current document's branch.
        ''' </summary>
        Public ReadOnly Property Config As Norritec.CTe.Models.ConfigCTeModel
            Get
                Return _Config
            End Get
        End Property

        ''' <summary>
        ''' Returns the document given to the most recent Show or Reload.
        ''' </summary>
        Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
            Get
                Return _Doc
            End Get
        End Property

        ''' <summary>
        ''' Opens the form for a document and fills it. FrmCteOS is stored for later use, and
        ''' DocFormType records which kind of document form opened it. Any exception is caught and
        ''' only reported on the status bar, so the form can stay open half loaded.
        ''' </summary>
        Public Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
            Try
                MyBase.Show()

                SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", 5, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

                ' Freezing stops the form repainting while the data sources are queried and the
                ' fields are bound one by one.
                SBOForm.Freeze(True)

                _FrmCteOS = FrmCteOS
                _Doc = Doc
                _DocFormType = DocFormType
                ' The configuration is looked up by the document's branch ID. The ICMS prefill
                ' later reads a field name from it to fetch the document taxes.
                _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                _Application = SBOApplication

                ' Loading must come before binding, because SetDataSources binds fields to the
                ' table names of the data sources that LoadDataSources adds on first use.
                LoadDataSources()
                SetDataSources()

                ' False because this is the first fill, so the CST values are added to the combo
                ' exactly once.
                AddValidValuesCombos(False)

                LoadGrids()

                VerifyIngoingDoc(Doc)

                ' Clears the "opening" message, but only when every step above succeeded; on
                ' failure the error text replaces it instead.
                SBOApplication.StatusBar.SetText("", 20, -1)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, 20, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                ' Runs in Finally so the form is unfrozen even when a load step throws.
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Points the already open form at another document. It repeats Show's load sequence
        ''' without calling the base Show or writing status messages, and it reuses the data sources
        ''' added during the first Show.
        ''' </summary>
        Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
            Try
                SBOForm.Freeze(True)

                ' Drops the cached filter so GetConditionsDoc rebuilds it with the new document's
                ' entry and object code; without this both tables would still be queried for the
                ' previous document.
                _ConditionsDoc = Nothing

                _Doc = Doc
                _DocFormType = DocFormType
                _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                LoadDataSources()
                SetDataSources()

                ' True skips AddValidValuesCST, since the combo already holds the values added
                ' when the form was first shown.
                AddValidValuesCombos(True)

                LoadGrids()

                VerifyIngoingDoc(Doc)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, 20, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
            Dim ContentsEditable As Boolean = True

            If Not Doc Is Nothing Then
                If Doc.SequenceCode = -2 Then
                    ContentsEditable = False
                End If
            End If

        End Sub

#Region "DataSource"

        ''' <summary>
        ''' Order matters. LoadDataSourceIde builds the shared filter through GetConditionsDoc, and
        ''' LoadDataSourceICMS queries with that cached filter and reads the start and end states
        ''' from the identification row.
        ''' </summary>
        Private Sub LoadDataSources()
            LoadDataSourceIde()
            LoadDataSourceICMS()
            LoadDataSourceICMS_UFDEST()
            LoadDataSourceImpFed()
        End Sub

        ''' <summary>
        ''' Binds fields to the sources in the same order they were loaded; each bind needs its
        ''' source to have been added already.
        ''' </summary>
        Private Sub SetDataSources()
            SetDataSourceIde()
            SetDataSourceICMS()
            SetDataSourceICMS_UFDEST()
            SetDataSourceImpFed()
        End Sub

#End Region

#Region "ValidValues"
        Private Sub AddValidValuesCombos(ByVal Reload As Boolean)
            If Not Reload Then
                AddValidValuesCST()
            End If
        End Sub
#End Region

#Region "FormatGrids"
        Private Sub LoadGrids()
            LoadGridComp(False)
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds the document filter lazily and caches it in _ConditionsDoc until Reload clears
        ''' it. The two conditions select rows whose U_DocEntry and U_ObjType equal those of the
        ''' current document.
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If _ConditionsDoc Is Nothing Then
                _ConditionsDoc = New SAPbouiCOM.Conditions()
                Dim oCon As SAPbouiCOM.Condition

                oCon = _ConditionsDoc.Add()
                oCon.Alias = "U_DocEntry"
                oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                oCon.CondVal = _Doc.DocEntry
                ' The relationship set on the first condition is what links it to the U_ObjType
                ' condition added next.
                oCon.Relationship = 98

                oCon = _ConditionsDoc.Add()
                oCon.Alias = "U_ObjType"
                oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                oCon.CondVal = _Doc.DocObjectCodeEx
            End If

            Return _ConditionsDoc
        End Function

        Private Sub LoadDataSourceIde()
            ' The data source is added only once per form. Later calls, as from Reload, simply
            ' query it again.
            If _DsIde Is Nothing Then
                _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            End If

            _DsIde.Query(GetConditionsDoc())

            ' This value is temporary: SetDataSourceIde, which runs right after loading, replaces
            ' it with the version recorded for this document.
            _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion()
        End Sub

        Private Sub SetDataSourceIde()
            ' The version is looked up by the document's entry and object code, so a document
            ' keeps its own version rather than the current one.
            _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

            txt250.DataBind.SetBound(True, _DsIde.TableName, "U_vTPrest")
            txt251.DataBind.SetBound(True, _DsIde.TableName, "U_vRec")
            txt270.DataBind.SetBound(True, _DsIde.TableName, "U_vTotTrib")
            txt271.DataBind.SetBound(True, _DsIde.TableName, "U_infAdFisco")
        End Sub

        ''' <summary>
        ''' Describes the identification table's columns as name, .NET type and flag. The type is
        ''' Double for money values, DateTime for dates and times, and String for most others. The
        ''' flag is True only for U_DocEntry and U_ObjType, the two columns that GetConditionsDoc
        ''' filters on.
        ''' </summary>
        Private Function GetFieldsMapIde() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
            Dim Result As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)()

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(DateTime), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(DateTime), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(DateTime), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(DateTime), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))

            Return Result
        End Function


        ''' <summary>
        ''' Loads the ICMS row for the document, or builds one in the form's data source when none
        ''' is stored. Nothing in this method writes that new row to the table.
        ''' </summary>
        Private Sub LoadDataSourceICMS()
            If _DsICMS Is Nothing Then
                _DsICMS = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS")
            End If

            ' Uses the cached field directly instead of GetConditionsDoc, so LoadDataSourceIde
            ' must have run first in the same load. On Reload the field was just reset to Nothing.
            _DsICMS.Query(_ConditionsDoc)

            ' Prefills only when the table has no row for this document, so a stored row with
            ' edited values is never overwritten.
            If _DsICMS.Size = 0 Then

                'Use Taxes Table From Document
                _DsICMS.InsertRecord(0)

                _DsICMS.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsICMS.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                ' Takes the CST from the document's current line and keeps its last two
                ' characters. For example, "090" becomes "90", and a value shorter than two
                ' characters is kept whole.
                Dim tmpCST As String = Right(_Doc.Lines.CSTCode, 2)
                Dim tmpRedBC As String = ""
                Dim tmpVlrBC As String = ""
                Dim tmpAlq As String = ""
                Dim tmpVlrIcms As String = ""
                Dim tmpVlrCred As String = ""

                ' Reads the start and end states from the first identification row. They are
                ' compared with "RJ" below after being trimmed.
                Dim tmpUFOriCte As String = _DsIde.GetValue("U_UFIni", 0).Trim()
                Dim tmpUFDestCte As String = _DsIde.GetValue("U_UFFim", 0).Trim()

                ' With an empty CST no taxes are fetched, and every value field below is written
                ' as an empty string.
                If String.IsNullOrEmpty(tmpCST) = False Then
                    Using DtTaxes As DataTable = Controllers.DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)

                        If DtTaxes.Rows.Count > 0 Then

                            ' This is a substring search in the comma-separated list. "20" is
                            ' found at index 3, so the tax values are filled. "40" returns -1, so
                            ' those fields stay empty.
                            If "00,20,60,80,81,90".IndexOf(tmpCST) <> -1 Then
                                Dim DrICMS() As DataRow = DtTaxes.Select("[Tipo de Imposto]='ICMS' or [Tipo de Imposto]='ICMS-ST' or [Tipo de Imposto]='ICMS Dif'")

                                ' The values are copied only when exactly one ICMS, ICMS-ST or
                                ' ICMS Dif row exists. With none, or with several, the fields stay
                                ' empty.
                                If DrICMS.Length = 1 Then
                                    ' FormatNumber follows the current culture. Under one that
                                    ' groups with "." and uses "," as the decimal mark, 1234.5
                                    ' becomes "1.234,50", and the two replacements turn it into
                                    ' "1234.50".
                                    tmpRedBC = FormatNumber(DrICMS(0)("Percentual de redução BC"), 4).Replace(".", "").Replace(",", ".")
                                    tmpVlrBC = FormatNumber(DrICMS(0)("Valor da BC"), 2).Replace(".", "").Replace(",", ".")
                                    tmpAlq = FormatNumber(DrICMS(0)("Alíquota"), 4).Replace(".", "").Replace(",", ".")
                                    tmpVlrIcms = FormatNumber(DrICMS(0)("Valor do Imposto"), 2).Replace(".", "").Replace(",", ".")
                                    tmpVlrCred = FormatNumber(DrICMS(0)("Crédito Outorgado/Presumido"), 2).Replace(".", "").Replace(",", ".")
                                End If

                                ' Only for a service that starts and ends in RJ is the FCP rate
                                ' added on top of the ICMS rate, and only when one row of each
                                ' type exists. For example, 18 plus 2 gives "20.0000".
                                If tmpUFOriCte = "RJ" And tmpUFDestCte = "RJ" Then
                                    Dim DrFCP() As DataRow = DtTaxes.Select("[Tipo de Imposto]='ICMS-FCP'")
                                    If DrFCP.Length = 1 AndAlso DrICMS.Length = 1 Then
                                        Dim VlAliquotas As Object = DrICMS(0)("Alíquota") + DrFCP(0)("Alíquota")
                                        Dim VlImposto As Object = DrICMS(0)("Valor do Imposto") + DrFCP(0)("Valor do Imposto")
                                        tmpAlq = FormatNumber(VlAliquotas, 4).Replace(".", "").Replace(",", ".")
                                        ' Unlike the single-tax path, which rounds the tax value
                                        ' to two places, this combined value keeps four decimal
                                        ' places.
                                        tmpVlrIcms = FormatNumber(VlImposto, 4).Replace(".", "").Replace(",", ".")
                                    End If
                                End If

                            End If

                        End If

                    End Using
                End If

                ' The values are always written to the new row, even when they stayed empty, so
                ' the bound fields never show leftovers from an earlier document.
                _DsICMS.SetValue("U_CST", 0, tmpCST)
                _DsICMS.SetValue("U_pRedBC", 0, tmpRedBC)
                _DsICMS.SetValue("U_vBC", 0, tmpVlrBC)
                _DsICMS.SetValue("U_pICMS", 0, tmpAlq)
                _DsICMS.SetValue("U_vICMS", 0, tmpVlrIcms)
                _DsICMS.SetValue("U_vCred", 0, tmpVlrCred)

                ' The button caption is changed only when the row was built here, not when it was
                ' read from the table.
                btnUP.SBOButton.Caption = "Atualizar"
            End If

            ' Runs both for a stored row and for a newly prefilled one.
            ValidateCST()
        End Sub

        Private Sub SetDataSourceICMS()
            ' txt290 is used as a combo box; its choices come from AddValidValuesCST.
            txt290.DataBind.SetBound(True, _DsICMS.TableName, "U_CST")
            txt291.DataBind.SetBound(True, _DsICMS.TableName, "U_pRedBC")
            txt292.DataBind.SetBound(True, _DsICMS.TableName, "U_vBC")
            txt293.DataBind.SetBound(True, _DsICMS.TableName, "U_pICMS")
            txt294.DataBind.SetBound(True, _DsICMS.TableName, "U_vICMS")
            txt295.DataBind.SetBound(True, _DsICMS.TableName, "U_vCred")
        End Sub

        ''' <summary>
        ''' Same column description as GetFieldsMapIde, for the ICMS table. The rates and values are
        ''' typed Double, and only the two document key columns carry the True flag.
        ''' </summary>
        Private Function GetFieldsMapICMS() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
            Dim Result As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)()

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CST", GetType(String), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_pRedBC", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vBC", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_pICMS", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vICMS", GetType(Double), False))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCred", GetType(Double), False))

            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Result.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Result
        End Function

        ''' <summary>
        ''' Adds the CST choices to the combo. Six of them ("00", "20", "60", "80", "81", "90") are
        ''' the codes that make LoadDataSourceICMS copy tax values from the document. This runs only
        ''' from Show, because AddValidValuesCombos skips it on Reload.
        ''' </summary>
        Private Sub AddValidValuesCST()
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

    End Class
End Namespace
