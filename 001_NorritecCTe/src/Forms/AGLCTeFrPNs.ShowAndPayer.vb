' Drives a SAP Business One form that edits the parties of a CTe tied to a marketing document: the
' LORLEZA_CTE_IDE record, the "Toma4" party and that party's address, among others. Show and
' Reload both store the document, fetch configuration for its branch, query each user table
' through DBDataSources filtered by the document's DocEntry and object code, and then bind
' controls to the table columns. The filter is built once and cached in _ConditionsDoc, and Reload
' clears it so it is rebuilt for the new document. Combo values and choose-from-lists are added
' only by Show, so a reload adds no duplicates.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Models

Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

    Dim _carregarPn As Boolean = True
    'Tomador
    Private WithEvents _Application As SAPbouiCOM.Application


    ''' <summary>
    ''' Only builds the controls; nothing is queried or bound until Show is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call here
    End Sub

    ''' <summary>
    ''' Refreshed on every Show and Reload from the branch of the current document.
    ''' </summary>
    Public ReadOnly Property Config As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' Exposes the document passed to the most recent Show or Reload.
    ''' </summary>
    Public ReadOnly Property DocPublic As Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' The form is frozen after MyBase.Show and unfrozen in Finally, so it repaints even if a load
    ''' step throws; errors go to the status bar instead of propagating. The order matters: _Doc and
    ''' _Config must be set before LoadDataSources, and the data sources must exist before
    ''' SetDataSources binds controls to their table names.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, Doc As Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType
            ' Configuration is looked up by the branch assigned to the document, so documents of
            ' different branches can get different settings.
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            _Application = SBOApplication

            LoadDataSources()
            SetDataSources()

            AddValidValuesCombos(False)
            AddChooseFromLists()

            VerifyIngoingDoc(Doc)

            ' Clears the wait message only on success; on failure the exception text replaces it
            ' instead.
            Me.SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Short)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Reuses an already shown form for another document: it skips MyBase.Show and the
    ''' choose-from-lists, keeps _FrmCte, and passes True so the combo values are not added again.
    ''' </summary>
    Public Sub Reload(ByRef Doc As Documents, DocFormType As Integer)
        Try
            Me.SBOForm.Freeze(True)
            ' Without this reset, GetConditionsDoc would keep returning the previous document's
            ' filter and every query would reload the old rows.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            LoadDataSources()
            SetDataSources()
            AddValidValuesCombos(True)

            VerifyIngoingDoc(Doc)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub VerifyIngoingDoc(Doc As Documents)
        Dim Ingoing As Boolean = True
        If Doc IsNot Nothing Then
            If Doc.SequenceCode = -2 Then 'CTe de entrada
                Ingoing = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' The Ide loader must run first, because it builds _ConditionsDoc and its row count decides
    ''' whether the other loaders clear or seed their rows.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceToma4()
        LoadDataSourceEnderToma()
        LoadDataSourceRem()
        LoadDataSourceExped()
        LoadDataSourceReceb()
        LoadDataSourceDest()
        LoadDataSourceCompl()
    End Sub
    ''' <summary>
    ''' Runs after LoadDataSources because each binding uses the TableName of a data source created
    ''' there.
    ''' </summary>
    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceToma4()
        SetDataSourceEnderToma()
        SetDataSourceRem()
        SetDataSourceExped()
        SetDataSourceReceb()
        SetDataSourceDest()
        SetDataSourceCompl()
    End Sub

    ''' <summary>
    ''' True on Reload, where the values from the first Show are still in the combos and adding the
    ''' same keys again is avoided.
    ''' </summary>
    Private Sub AddValidValuesCombos(Reload As Boolean)
        If Reload Then Return
        AddValidValuesToma()
        AddValidValuesRem()
        AddValidValuesExped()
        AddValidValuesReceb()
        AddValidValuesDest()
        AddValidValuesIndIeToma()
    End Sub
    ''' <summary>
    ''' Each call pairs a choose-from-list id with the edit text it serves.
    ''' </summary>
    Private Sub AddChooseFromLists()
        'Tomador
        AddChooseFromListsPN("CflToma04", txtPNT.SBOEditText)
        AddChooseFromListsPN("CflRem", txtPNR.SBOEditText)
        AddChooseFromListsPN("CflExp", txtPNE.SBOEditText)
        AddChooseFromListsPN("CflReceb", txt166.SBOEditText)
        AddChooseFromListsPN("CflDest", txt187.SBOEditText)
    End Sub

    ''' <summary>
    ''' Builds the filter lazily and caches it. For DocEntry 15 and object code "13" it matches rows
    ''' where U_DocEntry = 15 AND U_ObjType = "13". The AND relationship on the first condition
    ''' joins it to the second; the last condition needs none.
    ''' </summary>
    Private Function GetConditionsDoc() As Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New Conditions

            Dim oCond As Condition
            oCond = _ConditionsDoc.Add()
            oCond.Alias = "U_DocEntry"
            oCond.Operation = BoConditionOperation.co_EQUAL
            oCond.CondVal = _Doc.DocEntry
            oCond.Relationship = BoConditionRelationship.cr_AND

            oCond = _ConditionsDoc.Add()
            oCond.Alias = "U_ObjType"
            oCond.Operation = BoConditionOperation.co_EQUAL
            oCond.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc
    End Function
    ''' <summary>
    ''' The data source is added only once per form and reused by later reloads. Query replaces its
    ''' contents with the rows that match the current document.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@" & "LORLEZA_CTE_IDE")
        End If
        _DsIde.Query(GetConditionsDoc)
        ' This value is overwritten by SetDataSourceIde with the version stored for the document,
        ' so the per-document version is what remains after Show or Reload.
        _CTeVersion = CTeVersionController.GetCurrentCTeVersion()
    End Sub
    Private Sub SetDataSourceIde()

        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

        ' Binds the party-selection combos to Ide columns. The keys added by the AddValidValues
        ' methods are what gets written to these columns.
        txt33.DataBind.SetBound(True, _DsIde.TableName, "U_toma")
        ddlIEToma.DataBind.SetBound(True, _DsIde.TableName, "U_indIEToma")
        txtSRem.DataBind.SetBound(True, _DsIde.TableName, "U_rem")

        'Expedidor
        txtExp.DataBind.SetBound(True, _DsIde.TableName, "U_exped")

        'Recebedor
        txtRec.DataBind.SetBound(True, _DsIde.TableName, "U_receb")

        'Destinatário
        txtDes.DataBind.SetBound(True, _DsIde.TableName, "U_dest")

    End Sub
    ''' <summary>
    ''' Describes every Ide column with its .NET type and a flag.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim Fields As New List(Of CrudUserTable.FieldType)
        Fields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        ' These two are the only entries flagged True, and they are the same two columns that
        ' GetConditionsDoc filters on.
        Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        Fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return Fields
    End Function


    'Tomador
    Private Sub AddValidValuesToma()
        ' Keys 0 to 4 are stored in U_toma. Key "4" is also the value LoadDataSourceToma4 writes
        ' into a newly seeded Toma4 row.
        txt33.SBOComboBox.ValidValues.Add("0", "Remetente")
        txt33.SBOComboBox.ValidValues.Add("1", "Expedidor")
        txt33.SBOComboBox.ValidValues.Add("2", "Recebedor")
        txt33.SBOComboBox.ValidValues.Add("3", "Destinatário")
        txt33.SBOComboBox.ValidValues.Add("4", "Outros")
    End Sub
    ''' <summary>
    ''' The "0"/"1" key chosen here is stored in the Ide column U_rem.
    ''' </summary>
    Private Sub AddValidValuesRem()
        txtSRem.SBOComboBox.ValidValues.Add("0", "Sem remetente - redespacho intermediário")
        txtSRem.SBOComboBox.ValidValues.Add("1", "Com remetente")
    End Sub
    Private Sub AddValidValuesExped()
        ' Exped, Receb and Dest follow the same "0"/"1" scheme, stored in U_exped, U_receb and
        ' U_dest.
        txtExp.ValidValues.Add("0", "Sem expedidor - redespacho intermediário") '0-Não; 1-Sim
        txtExp.SBOComboBox.ValidValues.Add("1", "Com expedidor")
    End Sub
    Private Sub AddValidValuesReceb()
        txtRec.ValidValues.Add("0", "Sem recebedor") '0-Não; 1-Sim
        txtRec.SBOComboBox.ValidValues.Add("1", "Com recebedor")
    End Sub
    Private Sub AddValidValuesDest()
        txtDes.ValidValues.Add("0", "Sem destinatário - redespacho intermediário") '0-Não; 1-Sim
        txtDes.SBOComboBox.ValidValues.Add("1", "Com destinatário")
    End Sub
    Private Sub AddValidValuesIndIeToma()
        ' These keys land in U_indIEToma, which GetFieldsMapIde types as Integer, so each key must
        ' be a numeric string.
        ddlIEToma.SBOComboBox.ValidValues.Add("-1", "Identificar Automaticamente") '-1- Identificar Automaticamente (Escolhido manualmente)
        ddlIEToma.SBOComboBox.ValidValues.Add("1", "Contribuinte ICMS") '1-Contribuinte ICMS
        ddlIEToma.SBOComboBox.ValidValues.Add("2", "Contribuinte Isento") '2-Contribuinte Isento de Inscrição no cadastro de Contribuintes do ICMS
        ddlIEToma.SBOComboBox.ValidValues.Add("9", "Não Contribuinte") '9-Não Contribuinte
    End Sub

    ''' <summary>
    ''' Loads the Toma4 party rows for the current document.
    ''' </summary>
    Private Sub LoadDataSourceToma4()
        If _DsToma4 Is Nothing Then
            _DsToma4 = SBOForm.DataSources.DBDataSources.Add("@" & "LORLEZA_CTE_TOMA4")
        End If
        ' When the document has no Ide row, the Toma4 rows are cleared so a previous document's
        ' data does not linger after Reload, and no row is seeded.
        If _DsIde.Size = 0 Then
            _DsToma4.Clear()
            Return
        End If
        ' Reads the _ConditionsDoc field directly rather than calling GetConditionsDoc, so it
        ' relies on LoadDataSourceIde having built the filter earlier in LoadDataSources.
        _DsToma4.Query(_ConditionsDoc)
        If _DsToma4.Size = 0 Then
            ' An Ide row exists but no Toma4 row does, so one in-memory row is seeded to give the
            ' bound controls a record to edit. For DocEntry 15 and object code "13", the row gets
            ' U_DocEntry 15, U_ObjType "13" and U_toma "4".
            _DsToma4.InsertRecord(0)
            _DsToma4.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsToma4.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsToma4.SetValue("U_toma", 0, "4") 'Toma4
        End If
    End Sub
    Private Sub SetDataSourceToma4()
        ' txtPNT, bound below to U_CardCode, is also the edit text that the CflToma04 list serves.
        txt36.DataBind.SetBound(True, _DsToma4.TableName, "U_CNPJ")
        txt37.DataBind.SetBound(True, _DsToma4.TableName, "U_CPF")
        txt38.DataBind.SetBound(True, _DsToma4.TableName, "U_IE")
        txt39.DataBind.SetBound(True, _DsToma4.TableName, "U_xNome")
        txt40.DataBind.SetBound(True, _DsToma4.TableName, "U_xFant")
        txt41.DataBind.SetBound(True, _DsToma4.TableName, "U_fone")
        txt42.DataBind.SetBound(True, _DsToma4.TableName, "U_email")
        txtPNT.DataBind.SetBound(True, _DsToma4.TableName, "U_CardCode")
    End Sub
    ''' <summary>
    ''' Same field-and-flag layout as the Ide map, with the two document key columns flagged True.
    ''' </summary>
    Private Function GetFieldsMapToma4() As List(Of CrudUserTable.FieldType)
        Dim Fields As New List(Of CrudUserTable.FieldType)
        Fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xFant", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Fields
    End Function

    ''' <summary>
    ''' Follows the same clear-or-seed pattern as the Toma4 loader and also depends on
    ''' _ConditionsDoc being built already. A seeded row carries only the document key columns.
    ''' </summary>
    Private Sub LoadDataSourceEnderToma()
        If _DsEnderToma Is Nothing Then
            _DsEnderToma = SBOForm.DataSources.DBDataSources.Add("@" & "LORLEZA_CTE_ENDERTOMA")
        End If
        If _DsIde.Size = 0 Then
            _DsEnderToma.Clear()
            Return
        End If
        _DsEnderToma.Query(_ConditionsDoc)
        If _DsEnderToma.Size = 0 Then
            _DsEnderToma.InsertRecord(0)
            _DsEnderToma.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsEnderToma.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub
    ''' <summary>
    ''' Binds the address fields of the Toma4 party to the LORLEZA_CTE_ENDERTOMA columns.
    ''' </summary>
    Private Sub SetDataSourceEnderToma()
        txt43.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xLgr")
        txt44.DataBind.SetBound(True, _DsEnderToma.TableName, "U_nro")
        txt45.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xCpl")
        txt46.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xBairro")
        txt47.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cMun")
        txt48.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xMun")
        txt49.DataBind.SetBound(True, _DsEnderToma.TableName, "U_CEP")
        txt50.DataBind.SetBound(True, _DsEnderToma.TableName, "U_UF")
        txt51.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cPais")
        txt52.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xPais")
    End Sub
    ''' <summary>
    ''' Lists the address columns plus the two document key columns, which again are the only ones
    ''' flagged True.
    ''' </summary>
    Private Function GetFieldsMapEnderToma() As List(Of CrudUserTable.FieldType)
        Dim Fields As New List(Of CrudUserTable.FieldType)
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
        Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Fields
    End Function

End Class
End Namespace
