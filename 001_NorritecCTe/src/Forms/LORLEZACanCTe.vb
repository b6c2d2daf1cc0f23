' Opens a form for cancelling the CT-e tied to a document or, when no authorisation is found,
' voiding its number (inutilização), and keeps that request as a record in a user table bound to
' the form's fields. Show sets things up in a fixed order: GetBaseDoc supplies the base entry and
' type that LoadDataSourceInfCanc needs, and the field bindings need the data source that
' LoadDataSourceInfCanc creates. Saving checks the current event status first. Sending saves, then
' calls a cancellation class chosen by CT-e version or the voiding class, and reloads the SEFAZ
' events grid. The selected grid row supplies the key used by the XML and e-mail actions.
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface
Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class LORLEZACanCTe
    Inherits FormAdapter

    ''' <summary>
    ''' Document whose CT-e is handled; its DocEntry and object code key both the cancellation
    ''' record and the events query.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Issuer configuration for the document's branch; it supplies the title, the record defaults
    ''' and the settings passed to every SEFAZ class.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    Private _NfmCode As String
    ''' <summary>
    ''' Read from the base lookup and compared with 2 to choose the v400 classes over the v300 ones
    ''' for cancellation, XML and e-mail.
    ''' </summary>
    Private _VerCte As String
    ''' <summary>
    ''' Set by GetBaseDoc. _BaseType doubles as the business object type used to open the base
    ''' document.
    ''' </summary>
    Private _BaseEntry As Integer
    Private _BaseType As Integer
    ''' <summary>
    ''' Holds the single cancellation record at row 0; every GetValue and SetValue call on it uses
    ''' that index.
    ''' </summary>
    Private _DsInfCanc As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' WithEvents, so the application's item events for all forms reach _Application_ItemEvent,
    ''' which filters them by form ID.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private _DtEvents As SAPbouiCOM.DataTable
    Private _EventsGridItem As SAPbouiCOM.Item
    Private _EventsGrid As SAPbouiCOM.Grid
    ''' <summary>
    ''' Shadows the base Show so it can take the document and model code. Any failure is only
    ''' reported on the status bar, and the Finally block always unfreezes the form.
    ''' </summary>
    Public Shadows Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal NfmCode As String)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            MyBase.SBOForm.Freeze(True)

            _Doc = Doc
            _Application = MyBase.SBOApplication
            _NfmCode = NfmCode
            _VerCte = ""

            ' Configuration is looked up by the document's assigned branch, so each branch can
            ' issue under its own CNPJ.
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            MyBase.SBOForm.Title = $"CT-e emitido por {_Config.Issuer.CNPJFormatted} - {_Config.Issuer.RS}"

            GetBaseDoc()
            LoadDataSourceInfCanc()
            SetDataSourceInfCanc()
            AddValidValuesCombos()
            LoadGridEvents()

            ' The label is shown only for a voiding request, which is either a new record with no
            ' authorisation found or a saved record of type 2.
            If _DsInfCanc.GetValue("U_tpEvento", 0) = "2" Then
                lbl11.Visible = True
            End If

            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#Region "DocBase"
    ''' <summary>
    ''' Runs the named query, filled with the document's table name and DocEntry, and reads
    ''' BaseEntry and BaseType from the first row. With no row, _BaseEntry stays 0, so the exception
    ''' is thrown and Show stops before any data source is loaded.
    ''' </summary>
    Private Sub GetBaseDoc()
        Dim BuscarDocBase = String.Format(Controllers.QueryController.GetQuery("LORLEZACanCTe.GetBaseDoc.R"), Controllers.DocumentController.GetTableName(_Doc.DocObjectCode), _Doc.DocEntry)
        Dim Rst As SAPbobsCOM.Recordset = MyBase.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        Rst.DoQuery(BuscarDocBase)

        If (Not Rst.EoF) Then
            _BaseEntry = Rst.Fields.Item("BaseEntry").Value
            _BaseType = Rst.Fields.Item("BaseType").Value
        End If

        If _BaseEntry <= 0 Then
            Throw New Exception("Documento base não encontrado para cancelamento.")
        End If
    End Sub

#End Region

#Region "INFCanc"

    ''' <summary>
    ''' Builds two equality conditions, DocEntry and object code. The cr_AND set on the first one
    ''' joins it to the second, so the query returns only this document's record.
    ''' </summary>
    Private Function GetConditionsInfCanc() As SAPbouiCOM.Conditions
        Dim Conditions As SAPbouiCOM.Conditions = New SAPbouiCOM.ConditionsClass

        Dim Ocon As SAPbouiCOM.Condition = Conditions.Add

        Ocon.Alias = "U_DocEntry"
        Ocon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Ocon.CondVal = _Doc.DocEntry
        Ocon.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

        Ocon = Conditions.Add

        Ocon.Alias = "U_ObjType"
        Ocon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Ocon.CondVal = _Doc.DocObjectCodeEx

        Return Conditions
    End Function

    ''' <summary>
    ''' Loads this document's cancellation record, or creates a default one when none exists. The
    ''' data source is added only on the first call and reused after that.
    ''' </summary>
    Private Sub LoadDataSourceInfCanc()
        If _DsInfCanc Is Nothing Then
            _DsInfCanc = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCANC")
        End If

        ' Looks up the base document's CT-e by entry and type. The same recordset later decides
        ' between cancellation and voiding.
        Dim BuscarNCTe = String.Format(Controllers.QueryController.GetQuery("LORLEZACanCTe.LoadDataSourceInfCanc.R"), _BaseEntry, _BaseType)
        Dim Rst As SAPbobsCOM.Recordset = MyBase.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        Rst.DoQuery(BuscarNCTe)

        If (Not Rst.EoF) Then
            _VerCte = Rst.Fields.Item("U_verCte").Value
        End If

        _DsInfCanc.Query(GetConditionsInfCanc)

        ' An empty result means no record has been saved yet, so row 0 is filled with defaults. A
        ' saved record is shown as it is.
        If _DsInfCanc.Size = 0 Then
            _DsInfCanc.InsertRecord(0)

            _DsInfCanc.SetValue("U_tpEvento", 0, "2")
            ' The environment enum is stored as its integer code, which the txt4 combo shows
            ' through its "1" and "2" values.
            _DsInfCanc.SetValue("U_tpAmb", 0, CType(_Config.AmbienteCTe, Integer))
            _DsInfCanc.SetValue("U_cUF", 0, _Config.Issuer.IBGECounty.StateCode)
            ' CNPJ is stored as digits only, with the formatting characters removed.
            _DsInfCanc.SetValue("U_CNPJ", 0, Helpers.StringHelper.RemoveSpecialChars(_Config.Issuer.CNPJ))
            _DsInfCanc.SetValue("U_mod", 0, _NfmCode)
            _DsInfCanc.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsInfCanc.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            ' Opens the base document through its object type. Year, number and series are filled
            ' only when GetByKey finds it.
            Dim Doc As SAPbobsCOM.Documents = MyBase.SBOCompany.GetBusinessObject(_BaseType)

            If (Doc.GetByKey(_BaseEntry)) Then
                ' Two-digit year: a base dated in 2024 stores "24", which btnEnv later converts
                ' with CShort.
                _DsInfCanc.SetValue("U_ano", 0, Doc.DocDate.ToString("yy"))
                _DsInfCanc.SetValue("U_nCT", 0, Doc.SequenceSerial)
                Try
                    ' A non-numeric series string falls back to 1. For example, "3" stores 3 and
                    ' "A1" stores 1.
                    _DsInfCanc.SetValue("U_serie", 0, Integer.Parse(Doc.SeriesString))
                Catch
                    _DsInfCanc.SetValue("U_serie", 0, 1)
                End Try


                ' This reuses the recordset from the version lookup above. A new record defaults
                ' to "2" (Inutilização). It becomes "1" (Cancelamento), with protocol and access
                ' key filled in, only when that lookup found the base's authorisation (cStat 100).
                If (Not Rst.EoF) Then
                    _DsInfCanc.SetValue("U_tpEvento", 0, "1")
                    _DsInfCanc.SetValue("U_nProt", 0, Rst.Fields.Item("U_nRec").Value)
                    _DsInfCanc.SetValue("U_chCTe", 0, Rst.Fields.Item("U_chCTe").Value)
                End If

            End If


        End If

        txt3.String = txt3.String

    End Sub

    ''' <summary>
    ''' Binds each edit field to a column of the record, so user edits go straight into row 0 and
    ''' are read back from there when saving or sending.
    ''' </summary>
    Private Sub SetDataSourceInfCanc()
        txt1.DataBind.SetBound(True, _DsInfCanc.TableName, "U_tpEvento")
        txt2.DataBind.SetBound(True, _DsInfCanc.TableName, "U_nProt")
        txt3.DataBind.SetBound(True, _DsInfCanc.TableName, "U_xJust")

        txt4.DataBind.SetBound(True, _DsInfCanc.TableName, "U_tpAmb")
        txt5.DataBind.SetBound(True, _DsInfCanc.TableName, "U_cUF")
        txt6.DataBind.SetBound(True, _DsInfCanc.TableName, "U_ano")

        txt7.DataBind.SetBound(True, _DsInfCanc.TableName, "U_CNPJ")
        txt8.DataBind.SetBound(True, _DsInfCanc.TableName, "U_mod")
        txt9.DataBind.SetBound(True, _DsInfCanc.TableName, "U_serie")
        txt10.DataBind.SetBound(True, _DsInfCanc.TableName, "U_nCT")

        txt30.DataBind.SetBound(True, _DsInfCanc.TableName, "U_chCTe")

    End Sub

    ''' <summary>
    ''' Column list handed to CrudInfCanc. It mirrors the bound fields plus the two link columns,
    ''' and it must be updated together with SetDataSourceInfCanc. Only U_DocEntry and U_ObjType,
    ''' the columns GetConditionsInfCanc filters on, carry True, and only U_ano is typed Integer.
    ''' </summary>
    Private Function GetFieldsMapInfCanc() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)

        FieldsMap.Add(New CrudUserTable.FieldType("U_tpEvento", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nProt", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))

        FieldsMap.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ano", GetType(Integer), False))

        FieldsMap.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))

        FieldsMap.Add(New CrudUserTable.FieldType("U_chCTe", GetType(String), False))

        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap
    End Function

#End Region

#Region "ValidValuesCombos"
    ''' <summary>
    ''' Combo values must match the codes LoadDataSourceInfCanc writes, or the defaults would show
    ''' no description.
    ''' </summary>
    Private Sub AddValidValuesCombos()
        AddValidValuesTpEvento()
        AddValidValuesTpAmb()
    End Sub

    ''' <summary>
    ''' Event type codes: "1" leads btnEnv to cancellation and any other value to voiding.
    ''' </summary>
    Private Sub AddValidValuesTpEvento()
        With txt1.SBOComboBox.ValidValues
            .Add("1", "Cancelamento")
            .Add("2", "Inutilização")
        End With
    End Sub

    Private Sub AddValidValuesTpAmb()
        With txt4.SBOComboBox.ValidValues
            .Add("1", "Produção")
            .Add("2", "Homologação")
        End With
    End Sub
#End Region

#Region "EventosForm"

    ''' <summary>
    ''' Reacts only to this form's events. Before a key press other than Tab, or before a combo
    ''' selection, the update button caption returns to "Atualizar", so the next click saves again
    ''' instead of closing the form.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or
                    pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                End If
            Else
                ' Once the form has unloaded, its references are released.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Setting the WithEvents variable to Nothing detaches the ItemEvent handler, so a closed form
    ''' stops receiving application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsInfCanc = Nothing
        _DtEvents = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' The button has two states. While the caption is "Atualizar", a click validates, saves and
    ''' turns the caption to "OK", and the next click then closes the form. On any error the caption
    ''' stays unchanged and the message goes to the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    ValidateStatus()
                    SaveInfCanc()

                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save, so a validation exception stops the write and passes up to the
    ''' calling click handler.
    ''' </summary>
    Private Sub SaveInfCanc()
        Dim CltInfCanc As New CrudInfCanc(_DsInfCanc, Me.GetFieldsMapInfCanc, MyBase.SBOCompany)

        CltInfCanc.Validate()

        CltInfCanc.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the events first so the check uses fresh data, then reads Status from row 0 in the
    ''' order the query returns. Any of the listed codes blocks saving and sending.
    ''' </summary>
    Private Sub ValidateStatus()
        LoadGridEvents()

        Dim StCte As String = _DtEvents.GetValue("Status", 0)

        If StCte = "101" Or StCte = "102" Or StCte = "134" Or StCte = "135" Or StCte = "136" Then
            Throw New Exception("Status atual não permite atualizar registro.")
        End If

    End Sub

#End Region

#Region "Eventos"
    ''' <summary>
    ''' Public entry point that re-runs the events query and makes sure the grid exists. Show,
    ''' ValidateStatus and both send paths call it.
    ''' </summary>
    Public Sub LoadGridEvents()
        SetDataSourceEventsGrid()
        CreateEventsGrid()
    End Sub

    ''' <summary>
    ''' The data table is created once, then cleared and refilled with the named query for this
    ''' document's DocEntry and object code.
    ''' </summary>
    Private Sub SetDataSourceEventsGrid()
        If _DtEvents Is Nothing Then
            _DtEvents = MyBase.SBOForm.DataSources.DataTables.Add("_DtEventos")
        End If

        _DtEvents.Clear()

        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZACanCTe.SetDataSourceEventsGrid.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtEvents.ExecuteQuery(Query)

    End Sub

    ''' <summary>
    ''' The grid item is created only on the first call: 20 units below lblOSZ, on the same panes,
    ''' 105 high and 40 narrower than the form. Later calls only reapply the column settings to the
    ''' refreshed data.
    ''' </summary>
    Private Sub CreateEventsGrid()
        Dim LblItem As SAPbouiCOM.Item

        If _EventsGridItem Is Nothing Then
            LblItem = lblOSZ.SBOItem
            _EventsGridItem = SBOForm.Items.Add("_GridEvent", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _EventsGridItem.Visible = True
            _EventsGridItem.Top = LblItem.Top + 20
            _EventsGridItem.Left = LblItem.Left
            _EventsGridItem.Height = 105
            _EventsGridItem.Width = Me.Width - 40
            _EventsGridItem.FromPane = LblItem.FromPane
            _EventsGridItem.ToPane = LblItem.ToPane

            _EventsGrid = _EventsGridItem.Specific
            _EventsGrid.DataTable = _DtEvents
        End If

        ' The key column is hidden but still read by the XML and e-mail handlers through the data
        ' table.
        _EventsGrid.Columns.Item("Code").Visible = False

        For iColumn = 0 To _EventsGrid.Columns.Count - 1
            _EventsGrid.Columns.Item(iColumn).Editable = False
        Next

        ' Single selection is what lets the XML and e-mail handlers take item 0 as the chosen row.
        _EventsGrid.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _EventsGrid.AutoResizeColumns()

    End Sub

#End Region

#Region "Envio"
    ''' <summary>
    ''' The send button is disabled while the request runs and re-enabled in Finally. The record is
    ''' validated and saved before the confirmation prompt, so declining still leaves the saved
    ''' values in place.
    ''' </summary>
    Private Sub btnEnv_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnv.et_CLICK

        If pVal.ActionSuccess Then

            Try

                btnEnv.Enabled = False

                ValidateStatus()
                SaveInfCanc()

                btnUP.SBOButton.Caption = "OK"

                ' The event type decides the path: "1" asks SEFAZ to cancel, and any other value
                ' asks to void the number.
                Dim tpEvento As String = _DsInfCanc.GetValue("U_tpEvento", 0).Trim

                If tpEvento = "1" Then

                    If MyBase.SBOApplication.MessageBox("Confirma o envio para SEFAZ para solicitação de cancelamento do CT-e?.", 2, "Sim", "Não") = 1 Then
                        MyBase.SBOApplication.SetStatusBarMessage("Enviando CT-e para SEFAZ. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                        EnvCancCte()

                        ' Reloads the grid so the SEFAZ response recorded by the send shows up at
                        ' once.
                        LoadGridEvents()

                        MyBase.SBOApplication.SetStatusBarMessage("Envio realizado, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                    End If
                Else

                    If MyBase.SBOApplication.MessageBox("Confirma solicitação de inutilização de nº de CT-e?.", 2, "Sim", "Não") = 1 Then
                        MyBase.SBOApplication.SetStatusBarMessage("Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                        ' Every voiding parameter is read from the record, trimmed. CShort turns a
                        ' stored year such as "24" into 24, and a non-numeric year raises an
                        ' exception that the Catch below reports.
                        Dim Inutilizacao As New SEFAZInterfaces.inutCTe(_Doc.DocEntry, _Doc.DocObjectCodeEx, _BaseEntry, _BaseType,
                                                                                _DsInfCanc.GetValue("U_tpAmb", 0).Trim,
                                                                                _DsInfCanc.GetValue("U_cUF", 0).Trim,
                                                                                CShort(_DsInfCanc.GetValue("U_ano", 0).Trim),
                                                                                 _DsInfCanc.GetValue("U_serie", 0).Trim,
                                                                                 _DsInfCanc.GetValue("U_nCT", 0).Trim,
                                                                                 _DsInfCanc.GetValue("U_xJust", 0).Trim,
                                                                                 _DsInfCanc.GetValue("U_mod", 0).Trim, _Config)

                        Inutilizacao.evInutCTe()

                        LoadGridEvents()

                        MyBase.SBOApplication.SetStatusBarMessage("Inutilização realizado.", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                    End If
                End If
            Catch ex As Exception

                MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)

            Finally
                btnEnv.Enabled = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Both cancellation classes take the same arguments (document and base keys, environment,
    ''' access key, protocol, justification and configuration) and differ only in CT-e version.
    ''' </summary>
    Private Sub EnvCancCte()
        If _VerCte = 2 Then

            Dim CancCte As New SEFAZInterfaces.envCancCTe400(_Doc.DocEntry, _Doc.DocObjectCodeEx, _BaseEntry, _BaseType,
                                                             _DsInfCanc.GetValue("U_tpAmb", 0).Trim,
                                                             _DsInfCanc.GetValue("U_chCTe", 0).Trim,
                                                             _DsInfCanc.GetValue("U_nProt", 0).Trim,
                                                             _DsInfCanc.GetValue("U_xJust", 0).Trim, _Config)

            CancCte.evCancCTe()
        Else

            Dim CancCte As New SEFAZInterfaces.envCancCTe300(_Doc.DocEntry, _Doc.DocObjectCodeEx, _BaseEntry, _BaseType,
                                                             _DsInfCanc.GetValue("U_tpAmb", 0).Trim,
                                                             _DsInfCanc.GetValue("U_chCTe", 0).Trim,
                                                             _DsInfCanc.GetValue("U_nProt", 0).Trim,
                                                             _DsInfCanc.GetValue("U_xJust", 0).Trim, _Config)

            CancCte.evCancCTe()
        End If

    End Sub


    ''' <summary>
    ''' Exports the XML of the selected event row. The three-button prompt returns 1 for the return
    ''' XML ("R") and 2 for the sent XML ("E"). "Cancelar" leaves Option_ empty, and then nothing is
    ''' written.
    ''' </summary>
    Private Sub btnXml_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXml.et_CLICK
        If pVal.ActionSuccess Then
            Try
                btnXml.Enabled = False

                If _EventsGrid.Rows.SelectedRows.Count = 0 Then
                    Throw New Exception("Selecionar uma linha.")
                End If

                MyBase.SBOApplication.SetStatusBarMessage("Gerando XML. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                ' The grid allows at most one selected row, so item 0 is that row. Its index is
                ' then mapped to its data-table row to read the hidden "Code" key.
                Dim Row As Integer = _EventsGrid.GetDataTableRowIndex(_EventsGrid.Rows.SelectedRows.Item(0, SAPbouiCOM.BoOrderType.ot_RowOrder))
                Dim Key As String = _DtEvents.GetValue("Code", Row).ToString.Trim
                Dim Option_ As String
                Select Case MyBase.SBOApplication.MessageBox("Visualizar XML de?", 1, "Retorno", "Envio", "Cancelar")
                    Case 1
                        Option_ = "R"
                    Case 2
                        Option_ = "E"
                End Select

                If Not String.IsNullOrEmpty(Option_) Then
                    If _VerCte = 2 Then
                        ' The XML goes to the DACTE directory from the configuration, written by
                        ' the class that matches the CT-e version.
                        SEFAZInterfaces.enviadorCTev400.SaveXml(Key, _Config.DirDacte, Option_, MyBase.SBOCompany, True)
                    Else
                        SEFAZInterfaces.enviadorCTev300.SaveXml(Key, _Config.DirDacte, Option_, MyBase.SBOCompany, True)
                    End If
                End If

                MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
            Catch ex As Exception
                ' Errors are shown both on the status bar and in a message box.
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                MyBase.SBOApplication.MessageBox(ex.Message)
            Finally
                btnXml.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' E-mails the document for the selected event row after a confirmation, through the class that
    ''' matches the CT-e version.
    ''' </summary>
    Private Sub btnEnvPN_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
        If pVal.ActionSuccess Then
            Try
                btnEnvPN.Enabled = False

                If _EventsGrid.Rows.SelectedRows.Count = 0 Then
                    Throw New Exception("Selecionar uma linha.")
                End If

                If MyBase.SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") = 1 Then
                    MyBase.SBOApplication.SetStatusBarMessage("Gerando e-mail. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                    Dim Row As Integer = _EventsGrid.GetDataTableRowIndex(_EventsGrid.Rows.SelectedRows.Item(0, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    Dim Key As String = _DtEvents.GetValue("Code", Row).ToString.Trim
                    If _VerCte = 2 Then
                        SEFAZInterfaces.enviadorCTev400.envCTeEmail(Key, _Config)
                    Else
                        SEFAZInterfaces.enviadorCTev300.envCTeEmail(Key, _Config)
                    End If
                    MyBase.SBOApplication.StatusBar.SetText("Envio realizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            Catch ex As Exception
                ' Only the message box adds the inner exception text. The status bar shows just
                ' the outer message.
                Dim msg As String = ex.Message
                If ex.InnerException IsNot Nothing Then
                    msg &= " - " & ex.InnerException.ToString
                End If
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                MyBase.SBOApplication.MessageBox(msg)
            Finally
                btnEnvPN.Enabled = True
            End Try
        End If
    End Sub

#End Region


End Class
End Namespace
