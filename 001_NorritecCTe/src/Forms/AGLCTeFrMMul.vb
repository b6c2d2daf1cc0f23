' Edits the multimodal-transport data of a Business One marketing document's CT-e, held in user
' tables keyed by the document's DocEntry and object code. Show or Reload takes the document and
' loads the configuration for its branch. It queries the identification and multimodal data
' sources with one shared condition set, seeds a blank multimodal row when none exists, and binds
' the edit fields to it. Typing switches the update button to "Atualizar". Clicking it checks the
' last CT-e status, saves for modal "06" only, and reloads. Unloading the form releases the cached
' references and clears the shared current-form pointer.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports B1.Forms

Namespace Forms
Public Class AGLCTeFrMMul
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Atributos Privados"
    ''' <summary>
    ''' Loaded for the document's branch; supplies the default COTM for a new row and the SemValidar
    ''' flag that decides whether SaveMultimodal validates.
    ''' </summary>
    Private _Config As Norritec.CTe.Models.ConfigCTeModel

    ''' <summary>
    ''' Filled by SetDataSourceIde from the controller for the current DocEntry and object code.
    ''' </summary>
    Private _CTeVersion As Norritec.CTe.Models.enCTeVersion

    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Built lazily by GetConditionsDoc and shared by both data-source queries; Reload resets it so
    ''' the next load uses the new document's key.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions

    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsMultimodal As SAPbouiCOM.DBDataSource
#End Region

#Region "Contrutores"
    Sub New()
        MyBase.New()

        ' Chamada necessária para o designer.
        InitializeComponent()

        ' Adicione qualquer inicialização depois da chamada InitializeComponent().

    End Sub
#End Region

#Region "Propriedades publicas"
    Public ReadOnly Property Config As Norritec.CTe.Models.ConfigCTeModel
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

#Region "Métodos Públicos"
    ''' <summary>
    ''' MyBase.Show runs before Freeze so SBOForm exists; any error goes to the status bar and
    ''' Finally always unfreezes the form.
    ''' </summary>
    Public Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)

        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Warning)

            SBOForm.Freeze(True)

            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Assigning the WithEvents field is what starts routing application item events to
            ' _Application_ItemEvent.
            _Application = SBOApplication
            Call LoadDataSources()
            Call SetDataSources()
            Call AddValidValuesCombos(False)


            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Reuses the open form for another document. Without clearing _ConditionsDoc, the cached
    ''' conditions would still select the previous DocEntry and ObjType.
    ''' </summary>
    Public Overloads Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)

        Try

            SBOForm.Freeze(True)
            _ConditionsDoc = Nothing

            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            Call LoadDataSources()
            Call SetDataSources()
            ' True skips adding the combo values, since the first Show already added them to this
            ' form.
            Call AddValidValuesCombos(True)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' Order matters: the multimodal load checks _DsIde.Size and reuses _ConditionsDoc, both of
    ''' which the identification load sets up first.
    ''' </summary>
    Private Sub LoadDataSources()

        Call LoadDataSourceIde()
        Call LoadDataSourceMultimodal()

    End Sub

    Private Sub SetDataSources()

        Call SetDataSourceIde()
        Call SetDataSourceMultimodal()

    End Sub

    Private Sub AddValidValuesCombos(ByVal Reload As Boolean)

        If Not Reload Then
            Call AddValidValuesIndNegociavel()
        End If

    End Sub

    ''' <summary>
    ''' Matches rows where U_DocEntry equals the document's DocEntry and U_ObjType its object code;
    ''' for DocEntry 57 and code "13", only rows with "57" and "13" are selected.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.ConditionsClass
            With _ConditionsDoc.Add
                .Alias = "U_DocEntry"
                .Operation = BoConditionOperation.co_EQUAL
                .CondVal = CStr(_Doc.DocEntry)
                .Relationship = BoConditionRelationship.cr_AND
            End With
            With _ConditionsDoc.Add
                .Alias = "U_ObjType"
                .Operation = BoConditionOperation.co_EQUAL
                .CondVal = _Doc.DocObjectCodeEx
            End With
        End If

        Return _ConditionsDoc

    End Function

    Private Sub LoadDataSourceIde()

        If _DsIde Is Nothing Then
            ' The data source is added once per form; later loads only run the query again.
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        _DsIde.Query(Me.GetConditionsDoc)

    End Sub

    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

    End Sub

    Private Sub LoadDataSourceMultimodal()
        If _DsMultimodal Is Nothing Then
            _DsMultimodal = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_MULTIMODAL")
        End If

        ' With no IDE row for the document, the multimodal source is emptied and is neither
        ' queried nor seeded.
        If _DsIde.Size = 0 Then
            _DsMultimodal.Clear()
            Exit Sub
        End If

        ' Uses the field directly, so it depends on LoadDataSourceIde having already called
        ' GetConditionsDoc.
        _DsMultimodal.Query(_ConditionsDoc)

        If _DsMultimodal.Size = 0 Then

            ' Seeds row 0 with the configured COTM and the document keys, so the bound fields show
            ' a default and a later save carries the key.
            _DsMultimodal.InsertRecord(0)
            _DsMultimodal.SetValue("U_COTM", 0, _Config.Issuer.COTM)
            _DsMultimodal.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsMultimodal.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If

    End Sub

    Private Sub SetDataSourceMultimodal()

        ' Each field binds to the data source's table and alias, so edits land in the current row
        ' of _DsMultimodal, which SaveMultimodal then passes on.
        Me.txt610.DataBind.SetBound(True, _DsMultimodal.TableName, "U_COTM")
        Me.txt611.DataBind.SetBound(True, _DsMultimodal.TableName, "U_indNegociavel")
        Me.txtNmSeg.DataBind.SetBound(True, _DsMultimodal.TableName, "U_xSeg")
        Me.txtCNPJSeg.DataBind.SetBound(True, _DsMultimodal.TableName, "U_CNPJ")
        Me.txtNumAp.DataBind.SetBound(True, _DsMultimodal.TableName, "U_nApol")
        Me.txtNumAv.DataBind.SetBound(True, _DsMultimodal.TableName, "U_nAver")
    End Sub

    ''' <summary>
    ''' Field map handed to CrudMultimodal; the third argument is True only for the two key columns,
    ''' U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapMultimodal() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim Fields As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)

        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_COTM", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_indNegociavel", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xSeg", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nApol", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nAver", GetType(String), False))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return Fields
    End Function

    Private Sub AddValidValuesIndNegociavel()

        ' "0" and "1" are the values stored in U_indNegociavel.
        txt611.SBOComboBox.ValidValues.Add("0", "Não Negociável")
        txt611.SBOComboBox.ValidValues.Add("1", "Negociável")

    End Sub
#End Region

#Region "Application Events"
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Only before-action events of this form are handled; events of every other form pass through
    ''' untouched.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = SBOForm.UniqueID Then


            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Tab is excluded so that moving between fields without typing leaves the
                    ' button caption unchanged.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    ' Cleanup runs on the before-action unload, while SBOForm.UniqueID can still
                    ' be read.
                    Call DisposeFRM()
                End If
            End If
        End If

    End Sub

    Private Sub DisposeFRM()

        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DsMultimodal = Nothing
        _Application = Nothing

        ' Clears the shared pointer only when it refers to this form, so another open CT-e form
        ' keeps its reference.
        If SubMain.CurrentFrmCTe IsNot Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If

    End Sub

#End Region

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' The button has two states: caption "OK" closes the form, any other caption performs the
    ''' update.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try

            If pVal.Action_Success Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()

                Else
                    ' An empty U_verCte in the identification row falls back to version "1".
                    Dim VersaoCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                    Dim Status As Integer
                    Status = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), SBOCompany, VersaoCte)
                    ' These statuses block updating; the exception jumps to the Catch, which shows
                    ' a message box and a status-bar error, so nothing is saved or reloaded.
                    If Status = 100 Or Status = 101 Or Status = 102 Or Status = 134 Or Status = 135 Or Status = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If

                    Call SaveMultimodal()

                    ' Reloading after the save refreshes both sources from the tables and reseeds
                    ' the default row if the query finds none.
                    SBOForm.Freeze(True)
                    Call LoadDataSources()
                    Call SetDataSources()
                    SBOForm.Freeze(False)

                    ' After a successful update the next click closes the form, unless another
                    ' keystroke resets the caption to "Atualizar".
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If
            End If


        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveMultimodal()

        ' The modal code comes from row 0 of the identification source.
        Dim pcdTipoModal As String = _DsIde.GetValue("U_modal", 0).Trim

        ' Only modal "06" writes anything; for other modals the click still reloads and reports
        ' success without saving.
        If pcdTipoModal = "06" Then
            Dim data As New Entities.Crud.CrudMultimodal(_DsMultimodal, Me.GetFieldsMapMultimodal, SBOCompany)
            ' When SemValidar is set, validation is skipped; an exception from Validate propagates
            ' to the click handler, so Save is not reached.
            If Not _Config.SemValidar Then
                data.Validate()
            End If
            data.Save()


        End If

    End Sub

    ''' <summary>
    ''' On the before-action right-click of the reference item, adds a string entry under menu
    ''' "1280" with the ID formUID_UniqueID; for other context events it removes that entry. Errors,
    ''' such as removing an entry that does not exist, are swallowed by the empty Catch.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As ContextMenuInfo)

        Dim oMenus As SAPbouiCOM.Menus
        Dim oMenuItem As SAPbouiCOM.MenuItem

        Try

            Dim oCreationPackage As MenuCreationParams
            Dim UIDKey As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If (eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction) Then

                oMenuItem = _Application.Menus.Item("1280")
                oMenus = oMenuItem.SubMenus

                oCreationPackage = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = BoMenuType.mt_STRING
                oCreationPackage.UniqueID = UIDKey
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)

            Else
                _Application.Menus.RemoveEx(UIDKey)
            End If


        Catch
        End Try

    End Sub

End Class
End Namespace
