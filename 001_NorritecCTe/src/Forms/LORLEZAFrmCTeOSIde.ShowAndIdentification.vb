' Opens and refreshes the CT-e OS identification form for a SAP Business One document, loading or
' creating that document's identification record and binding it to the form fields. Show and
' Reload run one sequence with the form frozen: store the document and form type, read the branch
' configuration, load the data sources, bind them, fill the combos, load the grids and set the
' button state. The identification data source is queried with conditions built once per document
' from its DocEntry and object code. When no row exists, a new row is filled with defaults from
' the document and the configuration. Errors go to the status bar rather than being thrown.
Imports System.Drawing
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Tools
Imports Norritec.CTe.Models
Imports B1Tax.Utils.Abstractions
Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class LORLEZAFrmCTeOSIde
    Inherits FormAdapter

    ''' <summary>
    ''' Configuration read for the document's branch by Show or Reload; it is Nothing until one of
    ''' them has run.
    ''' </summary>
    Public ReadOnly Property Config As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    ''' <summary>
    ''' Exposes the document last passed to Show or Reload.
    ''' </summary>
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property


    Public Sub New()
        MyBase.New()
        ' The flag is set before InitializeComponent, so it is already true during component
        ' setup.
        _carregarPn = True
        InitializeComponent()
    End Sub
    Public Shadows Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freeze stops redrawing during the many field and combo updates; the Finally block
            ' always releases it, even when a step throws.
            MyBase.SBOForm.Freeze(True)
            _Doc = Doc
            _DocFormType = DocFormType
            'TDS168 - Configurações das filiais
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' The title depends on _Config, so the configuration must be loaded first, and _Doc
            ' must be set before that because the branch comes from it.
            MyBase.SBOForm.Title = String.Format("CT-e OS emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)

            _Application = MyBase.SBOApplication

            ' The order matters: SetDataSources binds the fields to _DsIde.TableName, and _DsIde
            ' is only created in LoadDataSources. BtnModalVisible reads the values that were just
            ' loaded.
            LoadDataSources()
            SetDataSources()
            AddValidValuesCombos(False)
            LoadGrids()
            BtnModalVisible()
            VerifyIngoingDoc(Doc)
            ' The status message is cleared only on success; after an error the exception text
            ' stays visible.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            ' Failures are not rethrown, so a caller cannot tell that the form opened only partly.
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Recarrega o form do CT-e OS com as informações do Documento
    ''' </summary>
    ''' <param name="Doc">documento base</param>
    ''' <param name="DocFormType">Tipo do formulário</param>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.SBOForm.Freeze(True)
            ' Clears the cached query conditions so that GetConditionsDoc rebuilds them for the
            ' new document instead of reusing the previous DocEntry.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            'TDS168 - Configurações das filiais
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            MyBase.SBOForm.Title = String.Format("CT-e OS emitido por {0} - {1}", _Config.Issuer.CNPJFormatted, _Config.Issuer.RS)
            LoadDataSources()
            SetDataSources()
            ' True skips re-adding the fixed combo lists, which are already filled from Show and
            ' would otherwise get their entries a second time; only the emission process combo is
            ' rebuilt.
            AddValidValuesCombos(True)
            LoadGrids()
            BtnModalVisible()
            VerifyIngoingDoc(Doc)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the send, DACTe and XML buttons from the document; a Nothing document
    ''' leaves them all enabled.
    ''' </summary>
    Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
        Dim IsEnabled As Boolean = True
        If Not Doc Is Nothing Then
            ' A SequenceCode of -2 is the same condition that makes LoadDataSourceIde choose
            ' emission process "3" for a new record.
            If Doc.SequenceCode = -2 Then IsEnabled = False
        End If
        btnEnv.Enabled = IsEnabled
        btnEnvPN.Enabled = IsEnabled
        btnDACTe.Enabled = IsEnabled
        btnXml.Enabled = IsEnabled
    End Sub

    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceCompl()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceCompl()
        SetDataSourceGridEventos()
    End Sub

    ''' <summary>
    ''' Reload is False on the first Show and True on Reload. The fixed lists are added once per
    ''' form, while AddValidValuesProcEmi clears its combo itself and is therefore safe to run every
    ''' time.
    ''' </summary>
    Private Sub AddValidValuesCombos(Reload As Boolean)
        If Not Reload Then
            AddValidValuesTpAmb()
            AddValidValuesTpEmis()
            AddValidValuesTpCTe()
            AddValidValuesModal()
            AddValidValuesTpServ()
            AddValidValuesTpImp()
            AddValidValuesCrt()
            AddValidValuesVer()
        End If
        AddValidValuesProcEmi()
    End Sub
    Private Sub LoadGrids()
        LoadGridEventos()
    End Sub
    ''' <summary>
    ''' Regra de negócio do modal
    ''' </summary>
    Private Sub BtnModalVisible()
        If (_DsIde.GetValue("U_modal", 0).Trim = 1) _
            AndAlso (
          (_DsIde.GetValue("U_tpServ", 0).Trim <> "7")
            ) Then
            btnModal.Visible = True
        Else
            btnModal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Recupera a condição do Documento e Tipo
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.ConditionsClass
            Dim oCondition = _ConditionsDoc.Add()
            oCondition.Alias = "U_DocEntry"
            oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCondition.CondVal = _Doc.DocEntry
            oCondition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            oCondition = _ConditionsDoc.Add()
            oCondition.Alias = "U_ObjType"
            oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCondition.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc
    End Function

    ''' <summary>
    ''' Queries the identification table for the current document. If no row comes back, it inserts
    ''' a single row and fills it with defaults, and existeIde records which case happened.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        existeIde = True
        ' The data source is added to the form only once and then reused, because adding the same
        ' table twice to one form is not allowed.
        If _DsIde Is Nothing Then _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        _DsIde.Query(GetConditionsDoc())
        If _DsIde.Size = 0 Then
            existeIde = False
            _DsIde.InsertRecord(0)
            _CTeVersion = CTeVersionController.GetCurrentCTeVersion()
            _DsIde.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsIde.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsIde.SetValue("U_CFOP", 0, _Doc.Lines.CFOPCode)
            _DsIde.SetValue("U_natOp", 0, DocumentController.GetNatureOfOperation(_Doc.Lines.CFOPCode))
            ' Turns the formatted total into a dot-decimal string under a culture with dot
            ' grouping and comma decimals: 1234.5 becomes "1.234,50", then "1234,50", then
            ' "1234.50".
            _DsIde.SetValue("U_vRec", 0, GetVlrTotal().ToString("n").Replace(".", "").Replace(",", "."))
            _DsIde.SetValue("U_mod", 0, "67")
            Try
                ' A series string that is not numeric, for example "A1", makes Integer.Parse
                ' throw, and the series falls back to 1; "5" is stored as 5.
                _DsIde.SetValue("U_serie", 0, Integer.Parse(_Doc.SeriesString))
            Catch ex As Exception
                _DsIde.SetValue("U_serie", 0, 1)
            End Try
            ' Combines the document date with the current clock time, then shifts the result by
            ' the configured minutes. With 14:30 and an offset of -60, hEmi becomes "1330"; at
            ' 00:20 the same shift moves dEmi back to the previous day.
            Dim dataEmissao As Date = String.Format("{0}T{1}", _Doc.DocDate.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss"))
            dataEmissao = dataEmissao.AddMinutes(_Config.FusoHorario)
            _DsIde.SetValue("U_dEmi", 0, dataEmissao.ToString("yyyyMMdd"))
            _DsIde.SetValue("U_hEmi", 0, dataEmissao.ToString("HHmm"))
            _DsIde.SetValue("U_nCT", 0, _Doc.SequenceSerial)
            _DsIde.SetValue("U_tpCTe", 0, "0")
            ' For emission process "3" the application version is left blank, and the process and
            ' version fields become editable so the user can fill them in; otherwise they are
            ' locked with this application's version.
            Dim procEmi As String = IIf(_Doc.SequenceCode = -2, "3", "0")
            Dim verProc As String = String.Format("CT-e {0}", My.Application.Info.Version.ToString())
            If procEmi = "3" Then verProc = ""
            txt15.SBOItem.Enabled = (procEmi = "3")
            txt16.SBOItem.Enabled = (procEmi = "3")
            _DsIde.SetValue("U_procEmi", 0, procEmi)
            _DsIde.SetValue("U_verProc", 0, verProc)
            _DsIde.SetValue("U_tpServ", 0, "0")
            _DsIde.SetValue("U_tpEmis", 0, "1")
            _DsIde.SetValue("U_forPag", 0, DocumentController.GetCTePaymentMethod(_Doc))
            _DsIde.SetValue("U_cMunEnv", 0, _Config.Issuer.IBGECounty.CountyCode)
            _DsIde.SetValue("U_xMunEnv", 0, _Config.Issuer.IBGECounty.CountyName)
            _DsIde.SetValue("U_UFEnv", 0, _Config.Issuer.StateSAP)
            _DsIde.SetValue("U_cUF", 0, _Config.Issuer.IBGECounty.StateCode)
            _DsIde.SetValue("U_cMunIni", 0, _Config.Issuer.IBGECounty.CountyCode)
            _DsIde.SetValue("U_xMunIni", 0, _Config.Issuer.IBGECounty.CountyName)
            _DsIde.SetValue("U_UFIni", 0, _Config.Issuer.StateSAP)
            _DsIde.SetValue("U_cMunFim", 0, "")
            _DsIde.SetValue("U_xMunFim", 0, "")
            _DsIde.SetValue("U_UFFim", 0, "")
            _DsIde.SetValue("U_tpAmb", 0, CInt(_Config.AmbienteCTe))
            _DsIde.SetValue("U_modal", 0, _Config.ModalPadrao)
            ' Sets the random numeric code that goes into U_cCT, the field bound to txt2.
            Dim codigoNumerico As String = GetRandomAccessKeyPassword()
            _DsIde.SetValue("U_cCT", 0, codigoNumerico)
            _DsIde.SetValue("U_toma", 0, "0")
            _DsIde.SetValue("U_indIEToma", 0, "-1")
            _DsIde.SetValue("U_rem", 0, "1")
            _DsIde.SetValue("U_exped", 0, "1")
            _DsIde.SetValue("U_receb", 0, "1")
            _DsIde.SetValue("U_dest", 0, "1")
            _DsIde.SetValue("U_tpDocNf", 0, "0")
            _DsIde.SetValue("U_tpImp", 0, "1")
            _DsIde.SetValue("U_indGlobalizado", 0, "0")
            _DsIde.SetValue("U_tpServ", 0, "6")
            _DsIde.SetValue("U_CRT", 0, "3")
            _DsIde.SetValue("U_verCte", 0, _Config.VerCteOs)
            _DsIde.SetValue("U_vTotTrib", 0, GetvTotTrib().ToString("n").Replace(".", "").Replace(",", "."))
            AddServicesComponents()
            ' Only a newly created record changes this caption; an existing record leaves the
            ' button text untouched.
            btnUP.SBOButton.Caption = "Atualizar"
        End If
    End Sub

    ''' <summary>
    ''' Binds each form field to a column of _DsIde. It must run after LoadDataSourceIde, and it
    ''' reloads _CTeVersion from the stored document version, replacing the value set while creating
    ''' a new record.
    ''' </summary>
    Private Sub SetDataSourceIde()
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
        txtCA.DataBind.SetBound(True, _DsIde.TableName, "U_chCte")
        txt2.DataBind.SetBound(True, _DsIde.TableName, "U_cCT")
        txt3.DataBind.SetBound(True, _DsIde.TableName, "U_CFOP")
        txt4.DataBind.SetBound(True, _DsIde.TableName, "U_natOp")
        txt6.DataBind.SetBound(True, _DsIde.TableName, "U_mod")
        txt7.DataBind.SetBound(True, _DsIde.TableName, "U_serie")
        txt8.DataBind.SetBound(True, _DsIde.TableName, "U_nCT")
        txtd9.DataBind.SetBound(True, _DsIde.TableName, "U_dEmi")
        txth9.DataBind.SetBound(True, _DsIde.TableName, "U_hEmi")
        txt10.DataBind.SetBound(True, _DsIde.TableName, "U_tpImp")
        txt11.DataBind.SetBound(True, _DsIde.TableName, "U_tpEmis")
        txt13.DataBind.SetBound(True, _DsIde.TableName, "U_tpAmb")
        txt14.DataBind.SetBound(True, _DsIde.TableName, "U_tpCTe")
        txt15.DataBind.SetBound(True, _DsIde.TableName, "U_procEmi")
        txt16.DataBind.SetBound(True, _DsIde.TableName, "U_verProc")
        txt18.DataBind.SetBound(True, _DsIde.TableName, "U_cMunEnv")
        txt19.DataBind.SetBound(True, _DsIde.TableName, "U_xMunEnv")
        txt20.DataBind.SetBound(True, _DsIde.TableName, "U_UFEnv")
        txt21.DataBind.SetBound(True, _DsIde.TableName, "U_modal")
        txt22.DataBind.SetBound(True, _DsIde.TableName, "U_tpServ")
        txtCrt.DataBind.SetBound(True, _DsIde.TableName, "U_CRT")
        txtVer.DataBind.SetBound(True, _DsIde.TableName, "U_verCte")
    End Sub

    ''' <summary>
    ''' Lists the identification table's columns with their .NET types for CrudUserTable. U_DocEntry
    ''' and U_ObjType are the only entries flagged True, and they are the same two columns
    ''' GetConditionsDoc filters on. U_dEmi and U_hEmi are typed Date here even though
    ''' LoadDataSourceIde writes them as "yyyyMMdd" and "HHmm" text.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim fields As New List(Of CrudUserTable.FieldType)
        fields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        fields.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        fields.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        fields.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        fields.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        fields.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        fields.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        fields.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        fields.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        fields.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        fields.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return fields
    End Function

    Private Sub AddValidValuesTpImp()
        txt10.SBOComboBox.ValidValues.Add("1", "Retrato")
    End Sub

    Private Sub AddValidValuesTpAmb()
        txt13.SBOComboBox.ValidValues.Add("1", "Produção")
        txt13.SBOComboBox.ValidValues.Add("2", "Homologação")
    End Sub

    Private Sub AddValidValuesTpCTe()
        txt14.SBOComboBox.ValidValues.Add("0", "CT-e Normal")
        txt14.SBOComboBox.ValidValues.Add("1", "CT-e Complementar")
        txt14.SBOComboBox.ValidValues.Add("3", "CT-e de Substituição")
    End Sub

    Private Sub AddValidValuesProcEmi()
        ' Removes the entries from the last index down to 0, so that each removal leaves the
        ' remaining lower indexes unchanged.
        For i As Integer = txt15.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
            txt15.SBOComboBox.ValidValues.Remove(i, SAPbouiCOM.BoSearchKey.psk_Index)
        Next
        ' These two codes are the values LoadDataSourceIde can store in U_procEmi, namely "0" or
        ' "3".
        txt15.SBOComboBox.ValidValues.Add("0", "CT-e com aplicativo do contribuinte")
        txt15.SBOComboBox.ValidValues.Add("3", "CT-e pelo contribuinte com aplicativo do Fisco")
    End Sub

    Private Sub AddValidValuesModal()
        ' The codes use two digits, which is why BtnModalVisible needs the numeric comparison to
        ' match "01".
        txt21.SBOComboBox.ValidValues.Add("01", "Rodoviário")
        txt21.SBOComboBox.ValidValues.Add("02", "Aéreo")
        txt21.SBOComboBox.ValidValues.Add("03", "Aquaviário")
        txt21.SBOComboBox.ValidValues.Add("04", "Ferroviário")
    End Sub

    Private Sub AddValidValuesTpEmis()
        txt11.SBOComboBox.ValidValues.Add("1", "Normal")
        txt11.SBOComboBox.ValidValues.Add("5", "Contingência FSDA")
        txt11.SBOComboBox.ValidValues.Add("7", "Autorização pela SVC-RS")
        txt11.SBOComboBox.ValidValues.Add("8", "Autorização pela SVC-SP")
    End Sub

    Private Sub AddValidValuesTpServ()
        ' Code "7" is the service type for which BtnModalVisible hides the modal button.
        txt22.SBOComboBox.ValidValues.Add("6", "Transporte de Pessoas")
        txt22.SBOComboBox.ValidValues.Add("7", "Transporte de Valores")
        txt22.SBOComboBox.ValidValues.Add("8", "Excesso de Bagagem")
    End Sub

    Private Sub AddValidValuesCrt()
        txtCrt.SBOComboBox.ValidValues.Add("1", "Simples Nacional")
        txtCrt.SBOComboBox.ValidValues.Add("2", "Simples Nacional, excesso sublimite dereceita bruta")
        txtCrt.SBOComboBox.ValidValues.Add("3", "Regime Normal")
        txtCrt.SBOComboBox.ValidValues.Add("4", "Simples Nacional-Microempreendedor Individual–MEI")
    End Sub

    Private Sub AddValidValuesVer()
        ' The version combo uses the keys "1" and "2", with the version numbers shown only as
        ' descriptions.
        txtVer.SBOComboBox.ValidValues.Add("1", "3.00")
        txtVer.SBOComboBox.ValidValues.Add("2", "4.00")
    End Sub

End Class
End Namespace
