' Edits the U_dCont, U_hCont and U_xJust columns of the @LORLEZA_CTE_IDE user-table row that
' belongs to one marketing document. Show stores the document and the calling form, queries the
' row whose U_DocEntry and U_ObjType match the document, and binds three text boxes to those
' columns. An application-wide item event handler relabels the update button "Atualizar" once the
' user edits something, and releases the form's references on unload. A click on that button saves
' the row, re-queries it, asks the calling form to reload, and relabels the button "OK" so that
' the next click closes the dialog.
Imports SAPbouiCOM

Namespace Forms
Partial Public Class AGLCTeContOS
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Form Fields"
    ''' <summary>
    ''' Settings for the document's branch (BPL_IDAssignedToInvoice), loaded in Show and exposed
    ''' through Config.
    ''' </summary>
    Dim _Config As Models.ConfigCTeModel
    Dim _CTeVersion As Models.enCTeVersion
    Dim _Doc As SAPbobsCOM.Documents
    Dim _DocFormType As Integer
    ''' <summary>
    ''' The calling form; its Reload runs after every successful save so that it shows the new
    ''' values.
    ''' </summary>
    Dim _FrmCteOS As LORLEZAFrmCTeOSIde
    ''' <summary>
    ''' Created on the first load and reused for every later re-query; DisposeFRM clears it.
    ''' </summary>
    Dim _DsIde As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Filter built once per form instance from the document held at the time of first use; every
    ''' later load reuses it unchanged.
    ''' </summary>
    Dim _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Declared WithEvents so that ItemEvent below receives item events from the whole application;
    ''' DisposeFRM sets it to Nothing, which detaches that handler.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Public Properties"
    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Entry point of the form: the data source and the filter both read _Doc, so the fields are
    ''' assigned before LoadDataSourceIde runs.
    ''' </summary>
    Public Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, ByVal Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing hides redraws while binding; the Finally block always unfreezes. If loading
            ' throws, the error text replaces the wait message instead of the message being
            ' cleared.
            SBOForm.Freeze(True)

            _FrmCteOS = FrmCteOS
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Event handling starts only here, once the document and the calling form are known.
            _Application = SBOApplication

            ' Must run before SetDataSourceIde, whose bindings use _DsIde.TableName.
            LoadDataSourceIde()
            SetDataSourceIde()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally
            SBOForm.Freeze(False)

        End Try
    End Sub

    Private Sub LoadDataSourceIde()
        ' Reusing the first instance keeps the same table from being added to this form's data
        ' sources again on each reload.
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        ' Replaces the loaded rows with those that match both conditions; for DocEntry 15 with
        ' object code "13", only rows with U_DocEntry = 15 and U_ObjType = "13" are loaded.
        _DsIde.Query(GetConditionsDoc)
    End Sub

    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.ConditionsClass
            With _ConditionsDoc.Add
                .Alias = "U_DocEntry"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = _Doc.DocEntry
                ' cr_AND joins this condition to the next one, so a row must match both.
                .Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            End With
            With _ConditionsDoc.Add
                .Alias = "U_ObjType"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = _Doc.DocObjectCodeEx
            End With
        End If
        Return _ConditionsDoc
    End Function

    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

        ' Binding ties each box to a column of the loaded row, so the user's edits land in _DsIde,
        ' where SaveIde reads them.
        txtd31.DataBind.SetBound(True, _DsIde.TableName, "U_dCont")
        txth31.DataBind.SetBound(True, _DsIde.TableName, "U_hCont")
        txt32.DataBind.SetBound(True, _DsIde.TableName, "U_xJust")
    End Sub

    ''' <summary>
    ''' Lists every column of the table with its .NET type for CrudIde, not just the three bound
    ''' ones. U_DocEntry and U_ObjType are the only entries flagged True, and they are the same two
    ''' columns the query filters on.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(DateTime), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Int32), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))

        Return FieldsMap
    End Function

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The handler receives events from every open form, so it acts only on this form's
        ' UniqueID.
        If FormUID = SBOForm.UniqueID Then
            ' It handles only before-action events and never changes BubbleEvent, so nothing is
            ' cancelled.
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus and leaves the form unchanged. Any other key or a combo
                    ' pick resets the caption, so the next click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Unload releases the COM references and stops event handling for this
                    ' instance.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' Runs only once the click has completed successfully, after the default handling.
            If pVal.ActionSuccess Then
                ' The caption works as a state flag: "OK" means nothing has changed since the last
                ' save, so the click closes the form, while any other caption leads to a save.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Exit Sub
                End If

                ' The order matters: save first, then re-query so the form shows the stored row,
                ' then let the calling form reload from the same document.
                SaveIde()
                LoadDataSourceIde()
                _FrmCteOS.Reload(_Doc, _DocFormType)

                ' Switching the caption to "OK" means a second click without further edits closes
                ' the dialog.
                btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

            End If
        Catch ex As Exception
            ' Failures from saving, re-querying or the parent reload end here; the caption keeps
            ' its value, so the user can click again to retry.
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveIde()
        ' A new CrudIde is built on every save from the current data source and the full field
        ' map.
        Dim Crud As New Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde(), SBOCompany, "")
        Crud.Save()
    End Sub


    Private Sub DisposeFRM()
        ' Dropping these references lets the document, data source and filter objects be released
        ' once the form is gone.
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _Application = Nothing

        ' Clears the shared reference only if it still points at this form, so a form registered
        ' later stays registered.
        If SubMain.CurrentFrmCTe IsNot Nothing AndAlso SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
            SubMain.CurrentFrmCTe = Nothing
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            ' Closing raises the unload event handled in ItemEvent, which runs DisposeFRM, just as
            ' the "OK" path does.
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
