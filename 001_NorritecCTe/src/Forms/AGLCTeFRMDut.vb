' Lets the user edit the duto data of the CT-e linked to a business document, held in user-table
' rows keyed by the document's entry and object type. Show or Reload take the document, load the
' branch configuration, query the identification and duto data sources, and bind three edit fields
' to duto columns. Any edit other than Tab sets the update button to "Atualizar". Clicking it
' checks the last CT-e status, saves through CrudDuto when the modal is "05", reloads, and sets
' the caption to "OK", so the next click closes the form. Unloading drops the held references and
' clears the shared current-form reference if it points here.
Imports Norritec.CTe.Models
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface].CrudUserTable
Imports Norritec.CTe.Controllers

Namespace Forms
Public Class AGLCTeFrMDut
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Atributos"
    ''' <summary>
    ''' Configuration for the document's branch; its SemValidar flag decides whether SaveDuto
    ''' validates before saving.
    ''' </summary>
    Private _Config As ConfigCTeModel
    Private _CTeVersion As enCTeVersion
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Conditions built lazily for the current document. Reload resets this field so the cached
    ''' conditions do not keep filtering on the previous document's keys.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsDuto As SAPbouiCOM.DBDataSource
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Propriedades"
    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    Public ReadOnly Property DocPublic() As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
#End Region

#Region "Metodos Públicos"
    ''' <summary>
    ''' Freeze is released in Finally even when loading fails. Only this method assigns
    ''' _Application, which connects the item-event handler below.
    ''' </summary>
    Public Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            _Doc = Doc
            _DocFormType = DocFormType

            ' Configuration is looked up by the branch assigned to the document.
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            _Application = Me.SBOApplication

            Me.LoadDataSources()

            Me.SetDataSources()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            Me.SBOForm.Freeze(True)

            Me._ConditionsDoc = Nothing

            _Doc = Doc
            _DocFormType = DocFormType

            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            Me.LoadDataSources()

            Me.SetDataSources()
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

#Region "Metodos Privados"
#Region "Data Binding"
    ''' <summary>
    ''' Order matters: LoadDataSourceDuto reads _DsIde.Size and uses _ConditionsDoc directly, and
    ''' both are only set once LoadDataSourceIde has run.
    ''' </summary>
    Private Sub LoadDataSources()
        Me.LoadDataSourceIde()
        Me.LoadDataSourceDuto()
    End Sub

    Private Sub SetDataSources()
        Me.SetDataSourceIde()
        Me.SetDataSourceDuto()
    End Sub

    ''' <summary>
    ''' Filters on U_DocEntry equal to the document's DocEntry AND U_ObjType equal to its object
    ''' code, so DocEntry 15 with object code "13" selects only rows carrying both values.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim Cond As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Cond.Alias = "U_DocEntry" : Cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL : Cond.CondVal = _Doc.DocEntry : Cond.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            Dim Cond1 As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Cond1.Alias = "U_ObjType" : Cond1.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL : Cond1.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

    Private Sub LoadDataSourceIde()
        ' The data source is added on first load only and reused by later reloads, which just
        ' query it again.
        If _DsIde Is Nothing Then _DsIde = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        _DsIde.Query(GetConditionsDoc())
    End Sub

    Private Sub SetDataSourceIde()
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub

    Private Sub LoadDataSourceDuto()
        If _DsDuto Is Nothing Then _DsDuto = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_DUTO")
        ' Without an identification row, the duto source is emptied and no blank row is created.
        If _DsIde.Size = 0 Then
            _DsDuto.Clear()
            Exit Sub
        End If

        _DsDuto.Query(_ConditionsDoc)

        ' With an identification row but no duto row, a blank row is inserted carrying the
        ' document keys. This gives the bound fields a row to edit and gives the save something to
        ' write.
        If _DsDuto.Size = 0 Then
            _DsDuto.InsertRecord(0)
            _DsDuto.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsDuto.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    Private Sub SetDataSourceDuto()
        txt600.DataBind.SetBound(True, _DsDuto.TableName, "U_vTar")
        txt601.DataBind.SetBound(True, _DsDuto.TableName, "U_dIni")
        txt602.DataBind.SetBound(True, _DsDuto.TableName, "U_dFim")
    End Sub

    ''' <summary>
    ''' The two key columns are flagged True and the three edited value columns False. This map is
    ''' handed to CrudDuto on save.
    ''' </summary>
    Private Function GetFieldsMapDuto() As List(Of FieldType)
        Dim FieldsMap As New List(Of FieldType)

        FieldsMap.Add(New FieldType("U_vTar", GetType(Double), False))
        FieldsMap.Add(New FieldType("U_dIni", GetType(Date), False))
        FieldsMap.Add(New FieldType("U_dFim", GetType(Date), False))
        FieldsMap.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap
    End Function
#End Region

#Region "Eventos"
    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The application-wide handler reacts only to events from this form instance.
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then 'If var que reproduz quando o sistema esta para PROCESSAR determinada ação
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it does not mark the form as changed. Any other key
                    ' or combo selection switches the button caption, so the next click saves
                    ' instead of closing.
                    If pVal.CharPressed = vbKeyTab Then Exit Sub
                    btnUP.SBOButton.Caption = "Atualizar"
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Runs before the form unloads.
                    DisposeFRM()
                End If
            Else 'If var que reproduz quando o sistema PROCESSOU determinada ação
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DsDuto = Nothing
        _Application = Nothing

        ' The shared reference is cleared only when it refers to this form, so a different open
        ' form stays registered.
        If Not SubMain.CurrentFrmCTe Is Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes only after the click has completed successfully.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Dim StatusAtual As Integer
        Dim CTeVersao As String
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' The CT-e version falls back to "1" when the identification row has no
                    ' U_verCte.
                    CTeVersao = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)) = True, "1", _DsIde.GetValue("U_verCte", 0).Trim)

                    'verificar se existe status de CT-e
                    StatusAtual = LastStatusController.GetLastStatus(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), (Me.SBOCompany), CTeVersao)

                    ' These last-status codes block the update. The exception is caught below and
                    ' shown both in a message box and on the status bar.
                    If StatusAtual = 100 _
                       Or StatusAtual = 101 _
                       Or StatusAtual = 102 _
                       Or StatusAtual = 134 _
                       Or StatusAtual = 135 _
                       Or StatusAtual = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If

                    ' The save happens before reloading, so the refreshed sources show the stored
                    ' values.
                    SaveDuto()
                    Me.SBOForm.Freeze(True)
                    LoadDataSources()
                    SetDataSources()
                    Me.SBOForm.Freeze(False)
                    btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub


    Private Sub SaveDuto()
        ' Only modal "05" saves duto data. For any other modal nothing is written, yet the caller
        ' still reports success and sets the caption to "OK".
        Dim modal As String = _DsIde.GetValue("U_modal", 0).Trim

        Select Case modal
            Case "05"
                Dim CrudDuto As CrudDuto = New CrudDuto(_DsDuto, GetFieldsMapDuto(), Me.SBOCompany)
                ' Validation is skipped when the configuration's SemValidar is set.
                If Not _Config.SemValidar Then CrudDuto.Validate()
                CrudDuto.Save()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the first column of the first selected row into the edit item that raised the event.
    ''' Any exception is caught and ignored.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            oCFLEvento = pVal
            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = Me.SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
            If Not oCFLEvento.SelectedObjects Is Nothing Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLEvento.SelectedObjects
                Dim val As String
                val = oDataTable.GetValue(0, 0)
                Dim oEdit As SAPbouiCOM.EditText
                oEdit = Me.SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                oEdit.Value = val
            End If
        Catch

        End Try
    End Sub
#End Region
#End Region
End Class
End Namespace
