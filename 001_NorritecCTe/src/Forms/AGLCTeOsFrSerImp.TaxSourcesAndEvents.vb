' Loads, shows and saves the tax sections of a CT-e OS screen built on SAP Business One forms. The
' interstate ICMS destination block and the federal withholding block each keep one row per
' document in a DB data source. Each Load routine queries its row through the shared
' _ConditionsDoc filter and, when no row is stored, seeds one from DocumentController tax figures;
' the matching Set routine then binds text boxes to that row, and the field maps describe its
' columns to the CRUD save classes. Load must run before Set, because Set reads the data source
' that Load creates. The update button checks the last document status, saves four sections in
' turn, reloads the parent form and rebinds; item and right-click events are handled only for this
' form's unique ID.
Option Strict Off
Option Explicit On

Imports System.Text

Imports SAPbobsCOM

Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Forms

    Partial Public Class AGLCTeOsFrSerImp
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Declared WithEvents so the handlers below receive application-wide events; DisposeFRM
        ''' sets it to Nothing, which detaches them.
        ''' </summary>
        Private WithEvents _Application As SAPbouiCOM.Application

#Region "Tabela Utilizada nesta parte"

        'LORLEZA_CTE_ICMS_UFDEST
        Private Sub LoadDataSourceICMS_UFDEST()

            ' Created only on the first call, so later loads reuse the same data source instead of
            ' adding it to the form again.
            If _DsICMS_UFDEST Is Nothing Then _DsICMS_UFDEST = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS_UFDEST")

            ' With no identification row there is no CT-e data yet, so nothing is queried or
            ' seeded and the data source stays empty.
            If _DsIde.Size = 0 Then Exit Sub 'Não tem Registros

            ' Get Data Source
            _DsICMS_UFDEST.Query(_ConditionsDoc)

            ' When no row is stored, a single row is built in memory, keyed to the document and
            ' filled from the tax query; it reaches the table only through the later save step.
            If _DsICMS_UFDEST.Size = 0 Then
                _DsICMS_UFDEST.InsertRecord(0)
                _DsICMS_UFDEST.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsICMS_UFDEST.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                Dim vBCUFFim As String = ""
                Dim pFCPUFFim As String = ""
                Dim pICMSUFFim As String = ""
                Dim pICMSInter As String = ""
                Dim pICMSInterPart As String = ""
                Dim vFCPUFFim As String = ""
                Dim vICMSUFFim As String = ""
                Dim vICMSUFIni As String = ""
                Dim bInseriObs As Boolean = False
                ' The tax lookup is keyed by DocObjectCode, whereas the row's U_ObjType receives
                ' DocObjectCodeEx.
                Using _DtDif As System.Data.DataTable = Controllers.DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)
                    If _DtDif IsNot Nothing AndAlso _DtDif.Rows.Count > 0 Then
                        ' Only rows with a positive FCP value count, and only the first of them is
                        ' used; if none qualify, every field stays empty and no observation is
                        ' written.
                        Dim lines() As System.Data.DataRow = _DtDif.Select("[VL_FCP_ICMSUFDEST] > 0")
                        If lines.Length > 0 Then
                            ' FormatNumber follows the current culture, and the two replacements
                            ' assume one that groups with '.' and separates decimals with ','; for
                            ' example 1234.5 becomes "1.234,50", then "1234,50", then "1234.50",
                            ' the dot-decimal text stored through SetValue.
                            vBCUFFim = FormatNumber(lines(0).Item("VL_BC_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                            ' Rates keep four decimals, so 2 becomes "2,0000" and then "2.0000".
                            pFCPUFFim = FormatNumber(lines(0).Item("PER_FCP_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                            pICMSUFFim = FormatNumber(lines(0).Item("PER_IUFDEST_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                            pICMSInter = FormatNumber(lines(0).Item("PER_UFENV_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                            pICMSInterPart = FormatNumber(lines(0).Item("PER_PPART_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                            vFCPUFFim = FormatNumber(lines(0).Item("VL_FCP_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                            vICMSUFFim = FormatNumber(lines(0).Item("VL_DEST_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                            vICMSUFIni = FormatNumber(lines(0).Item("VL_REM_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")

                            bInseriObs = True
                        End If
                    End If
                End Using

                ' Empty strings are written when no qualifying tax row was found, so these fields
                ' hold no number.
                _DsICMS_UFDEST.SetValue("U_vBCUFFim", 0, vBCUFFim)
                _DsICMS_UFDEST.SetValue("U_pFCPUFFim", 0, pFCPUFFim)
                _DsICMS_UFDEST.SetValue("U_pICMSUFFim", 0, pICMSUFFim)
                _DsICMS_UFDEST.SetValue("U_pICMSInter", 0, pICMSInter)
                _DsICMS_UFDEST.SetValue("U_pICMSInterPart", 0, pICMSInterPart)
                _DsICMS_UFDEST.SetValue("U_vFCPUFFim", 0, vFCPUFFim)
                _DsICMS_UFDEST.SetValue("U_vICMSUFFim", 0, vICMSUFFim)
                _DsICMS_UFDEST.SetValue("U_vICMSUFIni", 0, vICMSUFIni)

                ' Must come after the SetValue calls, because SaveObsICMSUFDest builds its text
                ' from these data source values through GetDescrDifal.
                If bInseriObs Then SaveObsICMSUFDest()
            End If
        End Sub

        ''' <summary>
        ''' Requires LoadDataSourceICMS_UFDEST to have run first, since it reads
        ''' _DsICMS_UFDEST.TableName; U_pICMSInterPart stays in the row and in the field map but no
        ''' control is bound to it here.
        ''' </summary>
        Private Sub SetDataSourceICMS_UFDEST()
            ' Bind Data Source With Forms Items
            txtBCUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vBCUFFim")
            txtAliqUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSUFFim")
            txtAliqInt.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSInter")
            txtVPUFR.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFIni")
            txtVPUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFFim")
            txtPFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pFCPUFFim")
            txtVFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vFCPUFFim")
        End Sub

        ''' <summary>
        ''' Column list handed to the CRUD save class; the third argument is True only for
        ''' U_DocEntry and U_ObjType, the two columns that Load fills from the document instead of
        ''' from tax values.
        ''' </summary>
        Private Function GetFieldsMapICMS_UFDEST() As List(Of CrudUserTable.FieldType)
            Dim vFields As New List(Of CrudUserTable.FieldType)

            vFields.Add(New CrudUserTable.FieldType("U_vBCUFFim", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_pFCPUFFim", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_pICMSUFFim", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_pICMSInter", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_pICMSInterPart", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vFCPUFFim", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vICMSUFFim", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vICMSUFIni", GetType(Double), False))

            vFields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            vFields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return vFields
        End Function

        ''' <summary>
        ''' Returns the Code of the observation row that matches document, object type and field
        ''' caption, or an empty string when the stored query returns no row.
        ''' </summary>
        Private Function Get_CTE_OBSCONT_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String
            Try
                ' Null strings become empty and single quotes are doubled before they go into the
                ' stored query text, so a value containing an apostrophe stays inside its SQL
                ' literal; DocEntry is an Integer and goes in unchanged.
                Dim vQuery As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_OBSCONT_Code.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(DescrXCampo, "").Replace("'", "''"))
                Dim vRs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                Try
                    vRs.DoQuery(vQuery)
                    If vRs.EoF Then
                        Return ""
                    Else
                        Return vRs.Fields.Item(0).Value
                    End If
                Finally
                    ' Released in Finally, so the COM recordset is freed on both return paths and
                    ' also when DoQuery throws.
                    Helpers.ComObjectHelper.Release(vRs)
                End Try
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same lookup pattern as Get_CTE_OBSCONT_Code, run against a different stored query; it
        ''' yields the first column of the first row, or an empty string.
        ''' </summary>
        Private Function Get_CTE_INFNFE_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String
            Try
                Dim vQuery As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNFE_Code.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(DescrXCampo, "").Replace("'", "''"))
                Dim vRs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                vRs.DoQuery(vQuery)
                If vRs.EoF Then
                    Return ""
                Else
                    Return vRs.Fields.Item(0).Value
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the observation sentence from the three DIFAL and FCP values in row 0; each
        ''' stored dot-decimal string is turned back into comma form so FormatNumber can parse it in
        ''' the same comma-decimal culture, e.g. "1234.50" becomes "1234,50" and is shown as
        ''' R$1.234,50.
        ''' </summary>
        Private Function GetDescrDifal() As String
            Dim TextoOBS As New StringBuilder()
            With TextoOBS
                .AppendFormat("Valores totais do ICMS Interestadual: DIFAL da UF destino R${0} + FCP R${1}; DIFAL da UF Origem R${2}.",
                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vICMSUFFim", 0).Replace(".", ","), 2),
                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vFCPUFFim", 0).Replace(".", ","), 2),
                              FormatNumber(_DsICMS_UFDEST.GetValue("U_vICMSUFIni", 0).Replace(".", ","), 2))
            End With

            Return TextoOBS.ToString()
        End Function

        Private Sub SaveObsICMSUFDest()

            ' The observation is tied to DocEntry and object type, so a document without either
            ' cannot own one and the save is skipped without error.
            If _Doc.DocEntry <= 0 OrElse String.IsNullOrEmpty(_Doc.DocObjectCodeEx) Then Exit Sub

            Dim vXCampo As String = "ICMS UF Dest"
            Dim vTable As String = "LORLEZA_CTE_OBSCONT"
            Dim vObs As SAPbobsCOM.UserTable
            Dim vCode As String
            Dim vExist As Boolean
            Dim vName As String

            vObs = Controllers.UserTableController.GetUserTable(vTable, Nothing)
            vCode = Get_CTE_OBSCONT_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, vXCampo)
            ' vExist chooses the path below: an existing row is updated in place, otherwise a new
            ' one is added.
            vExist = vObs.GetByKey(vCode)

            vName = GetDescrDifal()

            If Not vExist Then
                ' New codes continue the table's numeric sequence padded to eight digits, e.g. a
                ' maximum of 41 gives "00000042"; the name repeats the code.
                vObs.Code = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_OBSCONT") + 1).ToString.PadLeft(8, "0")
                vObs.Name = vObs.Code
            End If

            ' Fields are set on both paths, so an update overwrites the earlier text with the
            ' current figures.
            vObs.UserFields.Fields.Item("U_XCampo").Value = vXCampo
            vObs.UserFields.Fields.Item("U_xTexto").Value = vName
            vObs.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
            vObs.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx

            If Not vExist Then
                ' DI API Add and Update return 0 on success; any other result is turned into an
                ' exception that carries the company's last error description up to the caller.
                If vObs.Add <> 0 Then
                    Throw New System.Exception(SBOCompany.GetLastErrorDescription)
                End If
            Else
                If vObs.Update <> 0 Then
                    Throw New System.Exception(SBOCompany.GetLastErrorDescription)
                End If
            End If
        End Sub
#End Region


#Region "Tabela Utilizada nesta parte"
        'LORLEZA_CTE_IMP_FEDERAL
        Private Sub LoadDataSourceImpFed()

            ' Same one-time creation as the ICMS destination source.
            If _DsImpFed Is Nothing Then _DsImpFed = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IMP_FEDERAL")

            ' No identification row means there is no CT-e data to load, so the federal source is
            ' left empty.
            If _DsIde.Size = 0 Then Exit Sub 'Não tem Registros

            ' Get Data Source
            _DsImpFed.Query(_ConditionsDoc)

            ' Seeds one row when none is stored, taking the first row of the federal tax query;
            ' the config field name is passed to that query as it is.
            If _DsImpFed.Size = 0 Then
                _DsImpFed.InsertRecord(0)
                _DsImpFed.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsImpFed.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                Dim prmValPIS As String = ""
                Dim prmValCOFINS As String = ""
                Dim prmValIRRF As String = ""
                Dim prmValINSS As String = ""
                Dim vValCSLL As String = ""
                Using _DtTaxFed As System.Data.DataTable = Controllers.DocumentController.GetTaxes_Fed(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)
                    If _DtTaxFed IsNot Nothing AndAlso _DtTaxFed.Rows.Count > 0 Then
                        Dim line As System.Data.DataRow = _DtTaxFed.Rows(0)
                        ' Same culture-dependent conversion to dot-decimal text as the ICMS
                        ' destination values, with two decimals for every amount.
                        prmValPIS = FormatNumber(line.Item("VL_PIS"), 2).Replace(".", "").Replace(",", ".")
                        prmValCOFINS = FormatNumber(line.Item("VL_COFINS"), 2).Replace(".", "").Replace(",", ".")
                        prmValIRRF = FormatNumber(line.Item("VL_IRRF_RET"), 2).Replace(".", "").Replace(",", ".")
                        prmValINSS = FormatNumber(line.Item("VL_INSS_RET"), 2).Replace(".", "").Replace(",", ".")
                        vValCSLL = FormatNumber(line.Item("VL_CSLL_RET"), 2).Replace(".", "").Replace(",", ".")
                    End If
                End Using

                ' When the tax query returned no rows, these remain empty strings.
                _DsImpFed.SetValue("U_vPIS", 0, prmValPIS)
                _DsImpFed.SetValue("U_vCOFINS", 0, prmValCOFINS)
                _DsImpFed.SetValue("U_vIRRF", 0, prmValIRRF)
                _DsImpFed.SetValue("U_vINSS", 0, prmValINSS)
                _DsImpFed.SetValue("U_vCSLL", 0, vValCSLL)
            End If
        End Sub

        ''' <summary>
        ''' Depends on LoadDataSourceImpFed having created _DsImpFed.
        ''' </summary>
        Private Sub SetDataSourceImpFed()
            ' Bind Data Source With Forms Items
            txtPIS.DataBind.SetBound(True, _DsImpFed.TableName, "U_vPIS")
            txtCOF.DataBind.SetBound(True, _DsImpFed.TableName, "U_vCOFINS")
            txtIR.DataBind.SetBound(True, _DsImpFed.TableName, "U_vIRRF")
            txtCSLL.DataBind.SetBound(True, _DsImpFed.TableName, "U_vCSLL")
            txtINSS.DataBind.SetBound(True, _DsImpFed.TableName, "U_vINSS")
        End Sub

        ''' <summary>
        ''' Five amount columns plus the two document key columns, which are flagged True as in the
        ''' ICMS destination map.
        ''' </summary>
        Private Function GetFieldsMapImpFed() As List(Of CrudUserTable.FieldType)
            Dim vFields As New List(Of CrudUserTable.FieldType)

            vFields.Add(New CrudUserTable.FieldType("U_vPIS", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vCOFINS", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vIRRF", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vINSS", GetType(Double), False))
            vFields.Add(New CrudUserTable.FieldType("U_vCSLL", GetType(Double), False))

            vFields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            vFields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return vFields
        End Function
#End Region


        ''' <summary>
        ''' The application raises item events for every open form, so every branch is gated on this
        ''' form's UniqueID.
        ''' </summary>
        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            If FormUID = Me.SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    ' Before a key press other than Tab, or a combo selection, the caption changes
                    ' to "Atualizar" so the next click on btnUP saves instead of closing.
                    If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN) Or (pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT) Then
                        If pVal.CharPressed <> vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                        Call LoadFrmComp(pVal)
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                        ' Cleanup runs on the before-unload event, while the form still exists, so
                        ' DisposeFRM can still read its UniqueID.
                        Call DisposeFRM()
                    End If
                Else
                    If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST) Then
                        ' Choose-from-list is handled only after the action completes, passing the
                        ' same event and bubble flag on to ChooseFromList.
                        Call Me.ChooseFromList(FormUID, pVal, BubbleEvent)
                    End If
                End If
            End If
        End Sub

        Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
            If eventInfo.FormUID = Me.SBOForm.UniqueID Then
                ' Offers the "Adicionar linha" entry for the grid in _ItemGridComp on right-clicks
                ' inside this form.
                AddRightClick("RcAddComp", "Adicionar linha", Me._ItemGridComp.UniqueID, eventInfo)
            End If
        End Sub

        Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
            ' Only after-action menu events are acted on, and each such menu UID is forwarded to
            ' CreateFrmComp with no form check here.
            If pVal.BeforeAction Then Exit Sub
            Call CreateFrmComp(pVal.MenuUID)
        End Sub


        Private Sub txt290_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)

        End Sub

        'Validar campos
        Private Sub ValidateCST()
            ' The CST is trimmed before matching; any code not listed, including an empty one,
            ' disables all five fields. For example "20" enables txt291 to txt294 and leaves
            ' txt295 disabled, while "90" enables all five.
            Select Case _DsICMS.GetValue("U_CST", 0).Trim()
                Case "00"
                    txt291.Enabled = False
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = False
                Case "20"
                    txt291.Enabled = True
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = False
                Case "60"
                    txt291.Enabled = True
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = False
                Case "80"
                    txt291.Enabled = False
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = True
                Case "81"
                    txt291.Enabled = True
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = False
                Case "90"
                    txt291.Enabled = True
                    txt292.Enabled = True
                    txt293.Enabled = True
                    txt294.Enabled = True
                    txt295.Enabled = True
                Case Else
                    txt291.Enabled = False
                    txt292.Enabled = False
                    txt293.Enabled = False
                    txt294.Enabled = False
                    txt295.Enabled = False
            End Select
        End Sub

        ''' <summary>
        ''' Drops the references to document, data sources and tables; clearing _Application
        ''' detaches the WithEvents handlers, so this instance stops receiving application events.
        ''' </summary>
        Private Sub DisposeFRM()
            _Doc = Nothing
            _DsIde = Nothing
            _DtComp = Nothing
            _DsICMS = Nothing
            _ConditionsDoc = Nothing
            _DtMunicipios = Nothing
            _Application = Nothing

            ' Clears the shared current-form reference only when it points at this form, so
            ' closing one form keeps the reference to another open one.
            If SubMain.CurrentFrmCTe IsNot Nothing AndAlso SubMain.CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End Sub

        Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            ' Closes only after the click has succeeded.
            If pVal.ActionSuccess Then SBOForm.Close()
        End Sub

        Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try

                If pVal.Action_Success Then
                    ' The caption is "OK" after a successful save until an edit resets it, so in
                    ' that state the click just closes the form.
                    If btnUP.SBOButton.Caption = "OK" Then
                        btnUP.SBOForm.Close()
                    Else

                        ' #Status
                        Dim StrCteVersion As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                        ' The version passed on is U_verCte trimmed, or "1" when that field is
                        ' empty.
                        Dim vStatus As Integer = Controllers.LastStatusController.GetLastStatusOS(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), SBOCompany, StrCteVersion)
                        ' These six status codes block the update; the exception skips every save
                        ' and is shown by the Catch below.
                        If vStatus = 100 Or vStatus = 101 Or vStatus = 102 _
                            Or vStatus = 134 Or vStatus = 135 Or vStatus = 136 Then
                            Throw New System.Exception("Status não permite atualização do CT-e OS.")
                        End If
                        ' #End Status

                        Call SaveIde()
                        ' The sections are saved one after another; a failure in any save stops
                        ' the later ones, and those already run are not undone here.
                        Call SaveICMS()
                        Call SaveICMS_UFDEST()
                        Call SaveImpFed()

                        ' The parent CT-e OS form is reloaded first so it shows the saved values.
                        _FrmCteOS.Reload(_Doc, _DocFormType)

                        ' The form is frozen while all data sources are reloaded and rebound, so
                        ' it is not repainted midway through the rebind.
                        Me.SBOForm.Freeze(True)
                        Call Me.LoadDataSources()
                        Call Me.SetDataSources()
                        'Libera a Atualização da Tela 
                        Me.SBOForm.Freeze(False)

                        ' Setting "OK" again makes the next click close the form, unless an edit
                        ' resets the caption.
                        btnUP.SBOButton.Caption = "OK"
                        Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    End If
                End If

            Catch ex As Exception
                ' Errors from the status check, validation or saving appear both in a message box
                ' and on the status bar, and the form stays open.
                Me.SBOApplication.MessageBox(ex.Message)
                Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End Sub

        Private Sub SaveIde()
            ' Validation is skipped when _Config.SemValidar is set; if Validate throws, Save is
            ' not reached and btnUP's handler reports the error.
            Dim _Validator = New Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde(), SBOCompany, "")
            If Not _Config.SemValidar Then _Validator.Validate(_CTeVersion, "AGLCTeOsFrSerImp")
            _Validator.Save()
        End Sub

        Private Sub SaveICMS()

            ' Same validate-then-save sequence for the ICMS data source, with Validate called
            ' without arguments.
            Dim _Validator = New Entities.Crud.CrudICMS(_DsICMS, GetFieldsMapICMS(), SBOCompany)
            If Not _Config.SemValidar Then _Validator.Validate()
            _Validator.Save()

        End Sub

    End Class

End Namespace
