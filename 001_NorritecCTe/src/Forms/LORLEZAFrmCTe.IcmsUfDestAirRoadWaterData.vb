' Handles the NF model picker and the ICMS UF destination (DIFAL), air, road and waterway sections
' of the CT-e document form. Each data section follows one pattern. A LoadDataSource method adds a
' DB data source to the form once, queries it with GetConditionsDoc, and, when no row comes back,
' inserts one keyed by U_DocEntry and U_ObjType with defaults. SetDataSource then binds form items
' to that source's columns, so Load must run first. GetFieldsMap lists each column's name and type
' for CrudUserTable. When DIFAL tax values are found, the ICMS load also writes a summary note to
' the observation user table and reloads its grid.
Imports B1Tax.Utils.Abstractions
Imports B1Tax.Utils.Abstractions.DocumentXml.CTe
Imports Norritec.CTe.BO
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud.Extensions
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities.[Interface]
Imports Norritec.CTe.Extensions
Imports Norritec.CTe.Helpers
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Modelos de NF"

        ''' <summary>
        ''' Acts only after SAP reports the click succeeded. It builds a new ZoomHelper on every
        ''' click; because _ZoomMSCte is handled with a Handles clause, assigning the new instance
        ''' rewires SelectedItem to it. Any failure, including in GetNFModels, goes to the status
        ''' bar as an error instead of propagating.
        ''' </summary>
        Private Sub btnMSCte_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMSCte.et_CLICK
            If pVal.ActionSuccess Then
                Try

                    Dim DT = DocumentController.GetNFModels()
                    _ZoomMSCte = New ZoomHelper()
                    _ZoomMSCte.Title = "Modelos de NF"
                    _ZoomMSCte.Width = 500

                    _ZoomMSCte.Show(DT, 0)

                Catch ex As Exception

                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Copies the picked model into txt405 and sets the main button caption to "Atualizar", so
        ''' the form is treated as changed. It then closes the picker's own form.
        ''' </summary>
        Private Sub _ZoomMSCte_SelectedItem(SelectedItem As String) Handles _ZoomMSCte.SelectedItem

            txt405.Value = SelectedItem

            btnUP.SBOButton.Caption = "Atualizar"

            _ZoomMSCte.SBOForm.Close()

        End Sub

#End Region

#Region "ICMS UFDEST"

        ''' <summary>
        ''' Lazily creates the DIFAL data source and fills it for the current document. A stored row
        ''' is shown as is. Only when none exists is a new row built from the values computed by
        ''' DocumentController.
        ''' </summary>
        Private Sub LoadDataSourceICMS_UFDEST()
            ' Added only on the first call; later calls reuse the same source and just re-query
            ' it.
            If _DsICMS_UFDEST Is Nothing Then _DsICMS_UFDEST = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ICMS_UFDEST")
            ' Without an identification row there is no document to filter on, so the source keeps
            ' whatever rows it already held.
            If _DsIde.Size = 0 Then Return

            _DsICMS_UFDEST.Query(GetConditionsDoc)

            If _DsICMS_UFDEST.Size = 0 Then

                _DsICMS_UFDEST.InsertRecord(0)

                _DsICMS_UFDEST.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsICMS_UFDEST.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                ' Empty defaults mean that, when no tax row is returned, every DIFAL column of the
                ' new record is written as an empty string and no note is saved.
                Dim sVL_BC_ICMSUFDEST As String = ""
                Dim sPER_FCP_ICMSUFDEST As String = ""
                Dim sPER_IUFDEST_ICMSUFDEST As String = ""
                Dim sPER_UFENV_ICMSUFDEST As String = ""
                Dim sPER_PPART_ICMSUFDEST As String = ""
                Dim sVL_FCP_ICMSUFDEST As String = ""

                Dim sVL_DEST_ICMSUFDEST As String = ""
                Dim sVL_REM_ICMSUFDEST As String = ""
                Dim bTemImp As Boolean = False

                ' The tax lookup is passed DocObjectCode, while the stored keys above use
                ' DocObjectCodeEx.
                Using Dt As System.Data.DataTable = DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)

                    If Dt IsNot Nothing AndAlso Dt.Rows.Count > 0 Then

                        Dim line = Dt.Rows(0)


                        ' FormatNumber formats with the current culture; the two Replace calls
                        ' turn comma-decimal output into a plain dot-decimal string. Example:
                        ' 1234.5 gives "1.234,50", then "1234,50", then "1234.50". Value columns
                        ' use 2 decimals and percentage columns use 4.
                        sVL_BC_ICMSUFDEST = FormatNumber(line("VL_BC_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                        sPER_FCP_ICMSUFDEST = FormatNumber(line("PER_FCP_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        sPER_IUFDEST_ICMSUFDEST = FormatNumber(line("PER_IUFDEST_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        sPER_UFENV_ICMSUFDEST = FormatNumber(line("PER_UFENV_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        sPER_PPART_ICMSUFDEST = FormatNumber(line("PER_PPART_ICMSUFDEST"), 4).Replace(".", "").Replace(",", ".")
                        sVL_FCP_ICMSUFDEST = FormatNumber(line("VL_FCP_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")

                        sVL_DEST_ICMSUFDEST = FormatNumber(line("VL_DEST_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")
                        sVL_REM_ICMSUFDEST = FormatNumber(line("VL_REM_ICMSUFDEST"), 2).Replace(".", "").Replace(",", ".")

                        ' Marks that a tax row was found; this decides whether SaveObsICMSUFDest
                        ' runs after the columns are filled.
                        bTemImp = True

                    End If

                End Using

                ' Runs after the Using block so that empty defaults are stored as well when no tax
                ' row exists.
                _DsICMS_UFDEST.SetValue("U_vBCUFFim", 0, sVL_BC_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_pFCPUFFim", 0, sPER_FCP_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_pICMSUFFim", 0, sPER_IUFDEST_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_pICMSInter", 0, sPER_UFENV_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_pICMSInterPart", 0, sPER_PPART_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_vFCPUFFim", 0, sVL_FCP_ICMSUFDEST)

                _DsICMS_UFDEST.SetValue("U_vICMSUFFim", 0, sVL_DEST_ICMSUFDEST)
                _DsICMS_UFDEST.SetValue("U_vICMSUFIni", 0, sVL_REM_ICMSUFDEST)

                'Se tem imposto, salva na observação do documento DIFAL
                If bTemImp Then SaveObsICMSUFDest()

            End If

        End Sub

        ''' <summary>
        ''' Requires LoadDataSourceICMS_UFDEST to have run, because it reads TableName and row 0 of
        ''' _DsICMS_UFDEST. U_pICMSInterPart is shown through the ddlPpUFD combo instead of a bound
        ''' text item.
        ''' </summary>
        Private Sub SetDataSourceICMS_UFDEST()

            txtBCUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vBCUFFim")
            txtAliqUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSUFFim")
            txtAliqInt.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pICMSInter")
            txtVPUFR.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFIni")
            txtVPUFD.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vICMSUFFim")
            txtPFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_pFCPUFFim")
            txtVFCP.DataBind.SetBound(True, _DsICMS_UFDEST.TableName, "U_vFCPUFFim")

            ' The combo's options are rebuilt before selecting, so the stored value has a matching
            ' key.
            AddValidValuesPPart()

            If Not IsDBNull(_DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0)) Then

                If Not String.IsNullOrEmpty(_DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0)) Then

                    ' The stored dot-decimal text is converted to an integer key. Example:
                    ' "60.000000" becomes "60,000000", CInt gives 60 under a comma-decimal
                    ' culture, and the key is "60", matching a valid value.
                    Dim sPpUFD As String = CInt(_DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0).Replace(".", ",")).ToString()

                    ' A zero percentage leaves the combo without a selection.
                    If CDbl(sPpUFD) > 0 Then ddlPpUFD.SBOComboBox.Select(sPpUFD, SAPbouiCOM.BoSearchKey.psk_ByValue)

                End If

            End If

        End Sub

        ''' <summary>
        ''' Column map for the DIFAL table. The eight tax columns are Double, and the two document
        ''' key columns are the only ones passed True.
        ''' </summary>
        Private Function GetFieldsMapICMS_UFDEST() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)

            Fields.Add(New CrudUserTable.FieldType("U_vBCUFFim", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_pFCPUFFim", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_pICMSUFFim", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_pICMSInter", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_pICMSInterPart", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vFCPUFFim", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vICMSUFFim", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vICMSUFIni", GetType(Double), False))

            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Fields

        End Function

        ''' <summary>
        ''' Clears the combo before adding the four partition percentages, so repeated calls do not
        ''' duplicate them. Removal runs from the last index down so the remaining indices stay
        ''' valid while items are removed.
        ''' </summary>
        Private Sub AddValidValuesPPart()

            For I As Integer = ddlPpUFD.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
                ddlPpUFD.SBOComboBox.ValidValues.Remove(I, SAPbouiCOM.BoSearchKey.psk_Index)
            Next

            ddlPpUFD.SBOComboBox.ValidValues.Add("40", "40% Partic. Partilha")
            ddlPpUFD.SBOComboBox.ValidValues.Add("60", "60% Partic. Partilha")
            ddlPpUFD.SBOComboBox.ValidValues.Add("80", "80% Partic. Partilha")
            ddlPpUFD.SBOComboBox.ValidValues.Add("100", "100% Partic. Partilha")

        End Sub

        'Retorna o código da observação do CT-E
        Private Function Get_CTE_OBSCONT_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String

            Try

                ' Fills the stored query template with the document key and field description.
                ' Single quotes are doubled so the text stays inside SQL string literals, and
                ' Nothing is treated as an empty string.
                Dim Sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_OBSCONT_Code.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(DescrXCampo, "").Replace("'", "''"))

                Dim Rs As Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                Try
                    Rs.DoQuery(Sql)

                    ' No match returns an empty string; in SaveObsICMSUFDest that key makes
                    ' GetByKey fail, so a new record is added.
                    If Rs.EoF Then Return ""

                    Return Rs.Fields.Item(0).Value
                Finally
                    ' Releases the COM recordset on both the empty and the found path.
                    Helpers.ComObjectHelper.Release(Rs)
                End Try

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        'Retorna o código da observação da NF-E
        Private Function Get_CTE_INFNFE_Code(DocEntry As Integer, ObjType As String, DescrXCampo As String) As String

            Try

                ' Same lookup as Get_CTE_OBSCONT_Code, but it uses the INFNFE query key; it
                ' returns an empty string when no row matches.
                Dim Sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNFE_Code.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(DescrXCampo, "").Replace("'", "''"))

                Dim Rs As Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                Rs.DoQuery(Sql)

                If Rs.EoF Then Return ""

                Return Rs.Fields.Item(0).Value

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        'Retorna a descrição do DIFAL
        Private Function GetDescrDifal() As String

            ' Stored values are dot-decimal; swapping to comma lets FormatNumber parse them under
            ' a comma-decimal culture. Despite the variable names, sFCPUFOrig holds U_vICMSUFIni
            ' and sFCPUFDest holds U_vICMSUFFim.
            Dim sFCP = _DsICMS_UFDEST.GetValue("U_vFCPUFFim", 0).Replace(".", ",")
            Dim sFCPUFOrig = _DsICMS_UFDEST.GetValue("U_vICMSUFIni", 0).Replace(".", ",")
            Dim sFCPUFDest = _DsICMS_UFDEST.GetValue("U_vICMSUFFim", 0).Replace(".", ",")

            ' Placeholder order: {0} is U_vICMSUFFim, {1} is U_vFCPUFFim and {2} is U_vICMSUFIni.
            ' Each is rendered with 2 decimals, for example "R$12,50".
            Dim sCampo As String = String.Format("Valores totais do ICMS Interestadual: DIFAL da UF destino R${0} + FCP R${1}; DIFAL da UF Origem R${2}.",
                                                   FormatNumber(sFCPUFDest, 2),
                                                   FormatNumber(sFCP, 2),
                                                    FormatNumber(sFCPUFOrig, 2))

            Return sCampo

        End Function

        'Grava a observação no CT-E de indicação de valores totais do DIFAL da UF Origem e UF Destino
        Private Sub SaveObsICMSUFDest()
            ' Without a saved document entry and object code the note cannot be keyed, so nothing
            ' is written.
            If _Doc.DocEntry <= 0 Then Return

            If String.IsNullOrEmpty(_Doc.DocObjectCodeEx) Then Return

            Dim XCampo As String = "ICMS UF Dest"

            Dim UserTable_NAME As String = "LORLEZA_CTE_OBSCONT"
            Dim UO_OBSCONT As UserTable
            Dim CodeOBSCONT As String
            Dim EditModeOBSCONT As Boolean
            Dim xTexto As String

            UO_OBSCONT = UserTableController.GetUserTable(UserTable_NAME, Nothing)
            CodeOBSCONT = Get_CTE_OBSCONT_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, XCampo)
            ' GetByKey loads the existing note for this document and field when one is found; its
            ' True result switches the save below to Update.
            EditModeOBSCONT = UO_OBSCONT.GetByKey(CodeOBSCONT)
            xTexto = GetDescrDifal()

            If Not EditModeOBSCONT Then

                ' A new Code is the table's highest code plus one, zero-padded to 8 characters.
                ' For example, a maximum of 41 gives "00000042". Name takes the same value.
                UO_OBSCONT.Code = (UserTableController.GetMaxCode(UserTable_NAME) + 1).ToString().PadLeft(8, "0"c)
                UO_OBSCONT.Name = UO_OBSCONT.Code

            End If

            UO_OBSCONT.UserFields.Fields.Item("U_XCampo").Value = XCampo
            UO_OBSCONT.UserFields.Fields.Item("U_xTexto").Value = xTexto
            UO_OBSCONT.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
            UO_OBSCONT.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx

            ' Both Add and Update return 0 on success; any other code is turned into an exception
            ' carrying the company's last error text.
            Dim lRetCode = If(EditModeOBSCONT, UO_OBSCONT.Update, UO_OBSCONT.Add)

            If lRetCode <> 0 Then Throw New System.Exception(SBOCompany.GetLastErrorDescription)

            ' Reloads the observation grid so the added or updated note is visible on the form.
            LoadGridObsCont()


        End Sub

#End Region

#Region "Aereo"

        ''' <summary>
        ''' Same load pattern as the DIFAL section. A new row gets two defaults: the issuer's RS cut
        ''' to its first 20 characters and the document CardCode cut to 14. Mid returns the whole
        ''' string when it is shorter.
        ''' </summary>
        Private Sub LoadDataSourceAereo()
            If _DsAereo Is Nothing Then _DsAereo = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AEREO")
            If _DsIde.Size = 0 Then Return

            _DsAereo.Query(GetConditionsDoc)

            If _DsAereo.Size = 0 Then

                _DsAereo.InsertRecord(0)

                _DsAereo.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsAereo.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                'Default
                _DsAereo.SetValue("U_xLAgEmi", 0, Mid(_Config.Issuer.RS, 1, 20))

                _DsAereo.SetValue("U_IdT", 0, Mid(_Doc.CardCode, 1, 14))

            End If

        End Sub

        ''' <summary>
        ''' Binds seven air columns. U_xLAgEmi and U_IdT, which hold the defaults set on load, have
        ''' no item bound here.
        ''' </summary>
        Private Sub SetDataSourceAereo()

            txt450.DataBind.SetBound(True, _DsAereo.TableName, "U_nMinu")
            txt451.DataBind.SetBound(True, _DsAereo.TableName, "U_nOCA")
            txt452.DataBind.SetBound(True, _DsAereo.TableName, "U_dPrevAereo")
            txt455.DataBind.SetBound(True, _DsAereo.TableName, "U_CL")
            txt456.DataBind.SetBound(True, _DsAereo.TableName, "U_cTar")
            txt457.DataBind.SetBound(True, _DsAereo.TableName, "U_vTar")
            txt458.DataBind.SetBound(True, _DsAereo.TableName, "U_xDime")

        End Sub

        ''' <summary>
        ''' Column map for the air table. U_dPrevAereo is a DateTime and U_vTar is a Double; all
        ''' other data columns are strings, with the two document keys passed True.
        ''' </summary>
        Private Function GetFieldsMapAereo() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)

            Fields.Add(New CrudUserTable.FieldType("U_nMinu", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_nOCA", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_dPrevAereo", GetType(DateTime), False))

            Fields.Add(New CrudUserTable.FieldType("U_xLAgEmi", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_IdT", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_CL", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_cTar", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_vTar", GetType(Double), False))

            'Dimensão da carga aérea
            Fields.Add(New CrudUserTable.FieldType("U_xDime", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Fields

        End Function

        ''' <summary>
        ''' Adds the three tariff classes M, G and E to the txt455 combo without clearing existing
        ''' entries first, unlike AddValidValuesPPart.
        ''' </summary>
        Private Sub AddValidValuesCl()

            txt455.SBOComboBox.ValidValues.Add("M", "Tarifa Mínima")
            txt455.SBOComboBox.ValidValues.Add("G", "Tarifa Geral")
            txt455.SBOComboBox.ValidValues.Add("E", "Tarifa Específica")

        End Sub

#End Region

#Region "Rodo"

        ''' <summary>
        ''' Same load pattern; a new road row starts with the RNTRC taken from the issuer
        ''' configuration.
        ''' </summary>
        Private Sub LoadDataSourceRodo()
            If _DsRodo Is Nothing Then _DsRodo = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_RODO")
            If _DsIde.Size = 0 Then Return

            _DsRodo.Query(GetConditionsDoc)

            If _DsRodo.Size = 0 Then

                _DsRodo.InsertRecord(0)

                _DsRodo.SetValue("U_RNTRC", 0, _Config.Issuer.RNTRC)

                _DsRodo.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsRodo.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            End If

        End Sub

        ''' <summary>
        ''' Only U_RNTRC is bound here; U_dPrev, U_lota and U_CIOT appear in the field map but have
        ''' no item bound in this method.
        ''' </summary>
        Private Sub SetDataSourceRodo()

            txt470.DataBind.SetBound(True, _DsRodo.TableName, "U_RNTRC")

        End Sub

        Private Function GetFieldsMapRodo() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)

            Fields.Add(New CrudUserTable.FieldType("U_RNTRC", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_dPrev", GetType(DateTime), False))
            Fields.Add(New CrudUserTable.FieldType("U_lota", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CIOT", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Fields

        End Function

#End Region

#Region "Aquaviário"

        ''' <summary>
        ''' Same load pattern; a new waterway row gets only its document keys and no other defaults.
        ''' </summary>
        Private Sub LoadDataSourceAquav()
            If _DsAquav Is Nothing Then _DsAquav = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQUAV")
            If _DsIde.Size = 0 Then Return

            _DsAquav.Query(GetConditionsDoc)

            If _DsAquav.Size = 0 Then

                _DsAquav.InsertRecord(0)

                _DsAquav.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsAquav.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            End If

        End Sub

        ''' <summary>
        ''' Binds six of the waterway columns; booking, control number, ports and navigation type
        ''' are mapped but not bound here.
        ''' </summary>
        Private Sub SetDataSourceAquav()

            txt500.DataBind.SetBound(True, _DsAquav.TableName, "U_vPrest")
            txt501.DataBind.SetBound(True, _DsAquav.TableName, "U_vAFRMM")
            txt504.DataBind.SetBound(True, _DsAquav.TableName, "U_xNavio")
            txt505.DataBind.SetBound(True, _DsAquav.TableName, "U_nViag")
            txt506.DataBind.SetBound(True, _DsAquav.TableName, "U_direc")
            txt511.DataBind.SetBound(True, _DsAquav.TableName, "U_irin")

        End Sub

        ''' <summary>
        ''' Column map for the waterway table. The two value columns are Double, U_nViag is an
        ''' Integer and the rest are strings, with the two document keys passed True.
        ''' </summary>
        Private Function GetFieldsMapAquav() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)

            Fields.Add(New CrudUserTable.FieldType("U_vPrest", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vAFRMM", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_nBooking", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nCtrl", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_xNavio", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_nViag", GetType(Integer), False))
            Fields.Add(New CrudUserTable.FieldType("U_direc", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_prtEmb", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_prtTrans", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_prtDest", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_tpNav", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_irin", GetType(String), False))

            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return Fields

        End Function


#End Region

    End Class

End Namespace
