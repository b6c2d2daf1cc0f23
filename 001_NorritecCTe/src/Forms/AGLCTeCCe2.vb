' Edits one correction entry of a CTe correction letter, stored in the user table
' @LORLEZA_CTE_INFCORRECAO and shown in the parent AGLCTeCCe form's grid. Show keeps the parent
' form, access key, XML, letter code and record Code, then loads the record by Code and binds the
' four text items to it. When no record matches, the XML is read into a DataSet shaped by the
' bundled XSD schemas, and its table names fill the group combo. Picking a group and clicking
' btnCpl opens a zoom over that table, and the picked cell fills the field name, value and item
' number. btnUP saves through CrudInfCorrecao and refreshes the parent grid, and btnDel removes
' the record after confirmation.
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Forms
Partial Public Class AGLCTeCCe2
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Version folder and file suffix used in every schema path; it starts at 4.00 and Show
    ''' switches it to 3.00 when verCte is 1.
    ''' </summary>
    Dim _CurrentSchemaVersion = "4.00"
    Private _FrmCCe As AGLCTeCCe
    Private _CodeCCeCTe As String
    Private _Code As String
    Private _Xml100 As String
    Private _chCTe As String
    Private _VerCte As String
    Private _DsInfCorrecao As SAPbouiCOM.DBDataSource
    Private _DsXml As DataSet

    ''' <summary>
    ''' Must run before any event handler, since those rely on the fields set here; any exception
    ''' while loading is shown on the status bar instead of being raised.
    ''' </summary>
    Public Shadows Sub Show(ByRef FrmCCe As AGLCTeCCe, chCTe As String, Xml100 As String, CodeCCeCTe As String, verCte As String, Optional Code As String = "-1")

        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops redraw while items are bound; the Finally block unfreezes even when
            ' loading fails.
            SBOForm.Freeze(True)

            Me._FrmCCe = FrmCCe
            Me._chCTe = chCTe
            Me._Xml100 = Xml100
            Me._CodeCCeCTe = CodeCCeCTe
            Me._Code = Code
            ' verCte is a String compared with a number, so VB converts it; "1" selects the 3.00
            ' schemas, any other number keeps 4.00, and non-numeric text throws into the Catch
            ' below.
            If verCte = 1 Then
                Me._CurrentSchemaVersion = "3.00"
            End If

            ' Assigning the WithEvents field is what starts routing application item events to
            ' _Application_ItemEvent.
            _Application = SBOApplication

            ' Loading comes before binding because SetDataSourceInfCorrecao needs the data
            ' source's TableName.
            Me.LoadDataSourceInfCorrecao()
            Me.SetDataSourceInfCorrecao()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

#Region " DB SOURCES "

#Region " @LORLEZA_CTE_INFCORRECAO "

    ''' <summary>
    ''' A single condition, Code equal to _Code, so the query returns at most the record being
    ''' edited.
    ''' </summary>
    Private Function GetConditionsInfCorrecao() As SAPbouiCOM.Conditions

        Dim sboConditions As SAPbouiCOM.Conditions = New SAPbouiCOM.ConditionsClass()

        Dim sboCondition = sboConditions.Add()
        sboCondition.Alias = "Code"
        sboCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        sboCondition.CondVal = Me._Code

        Return sboConditions
    End Function

    Private Sub LoadDataSourceInfCorrecao()

        ' The same data source is reused when btnUP reloads after a save, so the table is added to
        ' the form only once.
        If _DsInfCorrecao Is Nothing Then
            _DsInfCorrecao = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCORRECAO")
        End If

        _DsInfCorrecao.Query(GetConditionsInfCorrecao())

        ' No row means a new entry: the group combo is filled from the XML and a blank row 0 is
        ' linked to the letter through U_CodeCCeCTe. Otherwise the existing entry is shown with
        ' its group locked and only delete offered.
        If _DsInfCorrecao.Size = 0 Then

            Call AddValidValuesGrupos()

            _DsInfCorrecao.InsertRecord(0)

            _DsInfCorrecao.SetValue("U_CodeCCeCTe", 0, Me._CodeCCeCTe)

            txt1.Enabled = True
            txt1.SBOComboBox.Active = True
            btnCpl.Visible = True
            btnDel.Visible = False

        Else

            'force assign to be sure that number format is set
            txt3.String = txt3.String

            txt1.Enabled = False
            btnCpl.Visible = False
            btnDel.Visible = True

        End If

    End Sub

    Private Sub SetDataSourceInfCorrecao()

        txt1.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_grupoAlterado")
        txt2.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_campoAlterado")
        txt3.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_valorAlterado")
        txt4.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_nroItemAlterado")

    End Sub

    ''' <summary>
    ''' Field map handed to CrudInfCorrecao for save and remove; U_valorAlterado is the only field
    ''' given False as the third argument.
    ''' </summary>
    Private Function GetFieldsMapInfCorrecao() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim fields As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        fields = New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_grupoAlterado", GetType(String), True))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_campoAlterado", GetType(String), True))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_valorAlterado", GetType(String), False))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nroItemAlterado", GetType(Integer), True))

        '******************************************************
        '2017.03.06 - Não usaremos mais Code como chave
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeCCeCTe", GetType(String), True))
        '******************************************************

        Return fields
    End Function

    Private Sub AddValidValuesGrupos()

        ' The stripped text replaces _Xml100 itself, so AddTablesModal reads the same altered XML.
        Me._Xml100 = Me._Xml100.Replace(String.Format(" URI=""#CTe{0}""", Me._chCTe), "")

        'Read Dataset by Schema
        Dim strSchemaCte As String
        ' For example, with version 4.00 this gives {app folder}\Schemas\4.00\procCTe_v4.00.xsd.
        strSchemaCte = String.Format("{0}\Schemas\{1}\procCTe_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)

        Me._DsXml = New DataSet()
        Me._DsXml.ReadXmlSchema(strSchemaCte)

        Dim srCte As IO.StringReader
        srCte = New IO.StringReader(Me._Xml100)
        ' Turning constraints off lets data that breaks the schema's keys load without throwing.
        Me._DsXml.EnforceConstraints = False
        Me._DsXml.ReadXml(srCte)

        ' Modal tables are merged before the loop so their names also become combo values.
        Call Me.AddTablesModal()

        ' The check is a substring search, so a table is skipped when its name appears anywhere in
        ' this list, not only as a whole entry.
        Dim tblsRefused As String = "cteProc,Signature,SignedInfo,CanonicalizationMethod,SignatureMethod,Reference,Transforms,Transform,DigestMethod,DigestValue,SignatureValue,KeyInfo,X509Data,infProt,protCTe,"
        For i = 0 To Me._DsXml.Tables.Count - 1
            If tblsRefused.IndexOf(Me._DsXml.Tables(i).TableName) = -1 Then

                Dim existis As Boolean = False
                ' Each table name is added once, even if the combo already holds it.
                For t = 0 To txt1.ValidValues.Count - 1
                    If txt1.ValidValues.Item(t).Value = Me._DsXml.Tables(i).TableName Then
                        existis = True
                        Exit For
                    End If
                Next
                If Not existis Then
                    Me.txt1.ValidValues.Add(Me._DsXml.Tables(i).TableName, Me._DsXml.Tables(i).TableName)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the XML a second time without a schema, so every element becomes a table, then copies
    ''' into _DsXml only the tables named in the XSD for the CTe's transport mode. It must run after
    ''' _DsXml is filled, because the mode code is read from its ide table.
    ''' </summary>
    Private Sub AddTablesModal()

        Dim srCte As IO.StringReader
        srCte = New IO.StringReader(Me._Xml100)

        Dim DsXmlTemp As New DataSet
        DsXmlTemp.EnforceConstraints = False
        DsXmlTemp.ReadXml(srCte)

        Dim strSchema As String
        Dim objModal = Me._DsXml.Tables("ide").Rows(0).Item("modal")
        ' Codes 01 to 06 each pick a schema; any other code leaves strSchema empty, ReadXmlSchema
        ' throws, and Show reports the error.
        If objModal = "01" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteModalRodoviario_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        ElseIf objModal = "02" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteModalAereo_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        ElseIf objModal = "03" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteModalAquaviario_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        ElseIf objModal = "04" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteModalFerroviario_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        ElseIf objModal = "05" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteModalDutoviario_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        ElseIf objModal = "06" Then
            strSchema = String.Format("{0}\Schemas\{1}\cteMultiModal_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
        End If

        Dim DsSchema As New DataSet()
        DsSchema.ReadXmlSchema(strSchema)

        For i As Integer = 0 To DsSchema.Tables.Count - 1
            ' Tables(name) returns Nothing when that table is absent from this XML, and Merge then
            ' throws; the empty Catch skips such tables.
            Try
                Me._DsXml.Merge(DsXmlTemp.Tables(DsSchema.Tables(i).TableName))
            Catch
            End Try
        Next

    End Sub

#End Region

#End Region

#Region " Events "

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' Only this form's before-action events are handled. Any key other than Tab, or a combo
        ' pick, sets the caption back to "Atualizar" so the next click saves instead of closing.
        If FormUID = SBOForm.UniqueID Then

            If pVal.BeforeAction Then

                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then

                    Me.DisposeFRM()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the WithEvents handler, so the unloading form gets no more
    ''' events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsXml = Nothing
        _DsInfCorrecao = Nothing
        _Application = Nothing
    End Sub

#End Region

#Region " Buttons "

    ''' <summary>
    ''' The button caption holds the state: "OK" means nothing is left to save, so a click closes
    ''' the form; any other caption saves.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    Me.SaveInfCorrecao()

                    ' Reloading by the Code held in row 0 after Save switches the form to the
                    ' existing-record layout, with the group locked and delete shown.
                    Me._Code = _DsInfCorrecao.GetValue("Code", 0)
                    LoadDataSourceInfCorrecao()

                    _FrmCCe.LoadGridInfCorrecao()

                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub SaveInfCorrecao()

        Dim crud As New Norritec.CTe.Entities.Crud.CrudInfCorrecao(_DsInfCorrecao, Me.GetFieldsMapInfCorrecao(), Me.SBOCompany)
        ' Validate runs first, so if it throws, Save is not reached and the error goes to the
        ' status bar.
        crud.Validate()
        crud.Save()

    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try
            If pVal.ActionSuccess Then

                ' MessageBox returns the 1-based number of the clicked button, so 1 is "Sim".
                Dim result = Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "")
                If result = 1 Then

                    Dim crud As New Norritec.CTe.Entities.Crud.CrudInfCorrecao(_DsInfCorrecao, Me.GetFieldsMapInfCorrecao(), Me.SBOCompany)
                    crud.Remove()

                    ' The parent grid is reloaded before this form closes so it no longer lists
                    ' the removed entry.
                    _FrmCCe.LoadGridInfCorrecao()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    Me.SBOForm.Close()

                End If

            End If

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try

    End Sub

#End Region

#Region " Zoom "

    Private WithEvents _Zoom As Helpers.ZoomHelper

    ''' <summary>
    ''' btnCpl is visible only for a new entry, the only case where _DsXml was filled from the XML.
    ''' </summary>
    Private Sub btnCpl_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCpl.et_CLICK

        If pVal.ActionSuccess Then

            Try

                ' "#" is the combo value treated as no group chosen.
                If txt1.SBOComboBox.Selected.Value = "#" Then
                    Throw New Exception("Selecionar o grupo de informações.")
                End If

                Dim dataTable As DataTable
                dataTable = _DsXml.Tables(txt1.SBOComboBox.Selected.Value)

                _Zoom = New Helpers.ZoomHelper

                _Zoom.Title = String.Format("Informações do grupo {0}", txt1.SBOComboBox.Selected.Value)
                _Zoom.Width = 790
                _Zoom.DisableOk = True

                _Zoom.Show(dataTable, 0)

            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
            End Try

        End If

    End Sub

    Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _Zoom.SelectedItem

        ' The picked column's name becomes the changed field name.
        _DsInfCorrecao.SetValue("U_campoAlterado", 0, _Zoom.GetSelectedItemName)

        Dim selected = _Zoom.GetSelectedItem
        ' A DBNull cell leaves the stored value as it was, rather than writing a null.
        If selected IsNot DBNull.Value Then
            _DsInfCorrecao.SetValue("U_valorAlterado", 0, selected)
        End If

        ' The picked row index plus one is stored as the item number, which counts from 1.
        _DsInfCorrecao.SetValue("U_nroItemAlterado", 0, CInt(_Zoom.GetRowIndex) + 1)

        ' Resetting the caption makes the next click on btnUP save the picked values.
        btnUP.SBOButton.Caption = "Atualizar"

        _Zoom.SBOForm.Close()

    End Sub

#End Region

End Class
End Namespace
