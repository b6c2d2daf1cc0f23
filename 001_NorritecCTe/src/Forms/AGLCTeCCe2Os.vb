' Edits a single correction entry of a transport document correction letter, stored in the user
' table @LORLEZA_CTE_INFCORRECAO, and refreshes the calling correction form's grid after each save
' or delete. Show stores the caller's context and queries the table by Code. With no matching row,
' it parses the document XML against the CTe OS schemas, fills the group combo with table names,
' and starts a blank record. Picking a group opens a zoom over that table, and the chosen cell
' fills field, value and item number. The update button toggles between "Atualizar", meaning
' unsaved edits, and "OK", which closes the form.
Imports Norritec.CTe.Helpers

Namespace Forms
Partial Public Class AGLCTeCCe2Os
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCCe As AGLCTeCCeOs
    Private _CodeCCeCTe As String
    Private _Code As String
    Private _Xml100 As String
    Private _chCTe As String
    Private _DsInfCorrecao As SAPbouiCOM.DBDataSource
    Private _DsXml As DataSet

    ''' <summary>
    ''' Used to build schema paths, e.g. "&lt;app folder&gt;\Schemas\3.00\procCTeOS_v3.00.xsd".
    ''' </summary>
    Private _CurrentSchemaVersion As Object = "3.00"

#Region "Form"
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' With the default Code "-1", the query takes the new-record branch unless a row with that
    ''' Code exists.
    ''' </summary>
    Public Sub Show(ByRef FrmCCe As AGLCTeCCeOs, chCTe As String, Xml100 As String, CodeCCeCTe As String, Optional Code As String = "-1")
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The Finally block unfreezes the form even when loading throws.
            Me.SBOForm.Freeze(True)

            _FrmCCe = FrmCCe
            _chCTe = chCTe
            _Xml100 = Xml100
            _CodeCCeCTe = CodeCCeCTe
            _Code = Code
            ' Assigning the WithEvents field hooks _Application_ItemEvent, which needs it for
            ' edits and unload.
            _Application = SBOApplication

            ' Loading must come first, because binding the controls needs the data source's table
            ' name.
            Me.LoadDataSourceInfCorrecao()
            Me.SetDataSourceInfCorrecao()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    Private Function GetConditionsInfCorrecao() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions = New SAPbouiCOM.ConditionsClass()
        Dim oCondition As SAPbouiCOM.Condition

        oCondition = oConditions.Add()
        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    ''' <summary>
    ''' Runs on open and again after each save. The first call creates the data source, and later
    ''' calls re-query the same one with the current _Code.
    ''' </summary>
    Private Sub LoadDataSourceInfCorrecao()
        If _DsInfCorrecao Is Nothing Then
            _DsInfCorrecao = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCORRECAO")
        End If
        _DsInfCorrecao.Query(Me.GetConditionsInfCorrecao)
        ' No row means new mode: combo values come from the XML, and one blank record is linked to
        ' the parent letter through U_CodeCCeCTe.
        If _DsInfCorrecao.Size = 0 Then
            Me.AddValidValuesGrupos()

            _DsInfCorrecao.InsertRecord(0)
            _DsInfCorrecao.SetValue("U_CodeCCeCTe", 0, _CodeCCeCTe)

            Me.txt1.Enabled = True
            Me.txt1.SBOComboBox.Active = True

            Me.btnCpl.Visible = True
            Me.btnDel.Visible = False
        Else
            Me.txt3.String = Me.txt3.String

            Me.txt1.Enabled = False

            Me.btnCpl.Visible = False
            Me.btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSourceInfCorrecao()
        Me.txt1.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_grupoAlterado")
        Me.txt2.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_campoAlterado")
        Me.txt3.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_valorAlterado")
        Me.txt4.DataBind.SetBound(True, _DsInfCorrecao.TableName, "U_nroItemAlterado")
    End Sub

    ''' <summary>
    ''' Save and delete both pass this same list to CrudInfCorrecao.
    ''' </summary>
    Private Function GetFieldsMapInfCorrecao() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim lstFields As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        lstFields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_grupoAlterado", GetType(String), True))
        lstFields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_campoAlterado", GetType(String), True))
        lstFields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_valorAlterado", GetType(String), False))
        lstFields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nroItemAlterado", GetType(Integer), True))
        lstFields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeCCeCTe", GetType(String), True))
        Return lstFields
    End Function

    ''' <summary>
    ''' Reads from the XML the groups the user can pick. It runs only in new mode, so _DsXml stays
    ''' Nothing when an existing entry is opened.
    ''' </summary>
    Private Sub AddValidValuesGrupos()
        ' The stripped text is kept in _Xml100, so AddTablesModal parses the same altered XML.
        _Xml100 = _Xml100.Replace(String.Format(" URI=""#CTe{0}""", _chCTe), "")

        Dim schFile As String = String.Format("{0}\Schemas\{1}\procCTeOS_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)

        _DsXml = New DataSet
        _DsXml.ReadXmlSchema(schFile)

        Dim srTemp As New System.IO.StringReader(_Xml100)
        ' Constraints are off before ReadXml so that XML the schema does not fully cover still
        ' loads.
        _DsXml.EnforceConstraints = False
        _DsXml.ReadXml(srTemp)

        ' Must follow ReadXml, since it reads ide.modal from _DsXml.
        Me.AddTablesModal()

        ' IndexOf searches this whole string, so any table name that occurs anywhere in it, even
        ' as part of a longer name, is left out of the combo.
        Dim TableNoLoad As String = "cteProc,Signature,SignedInfo,CanonicalizationMethod,SignatureMethod,Reference,Transforms,Transform,DigestMethod,DigestValue,SignatureValue,KeyInfo,X509Data,infProt,protCTe,"
        For i As Integer = 0 To _DsXml.Tables.Count - 1
            If TableNoLoad.IndexOf(_DsXml.Tables(i).TableName) = -1 Then

                ' Verifica se o grupo já foi carregado
                Dim Add As Boolean = False
                For v As Integer = 0 To Me.txt1.ValidValues.Count - 1
                    If Me.txt1.ValidValues.Item(0).Value = _DsXml.Tables(i).TableName Then
                        Add = True
                        Exit For
                    End If
                Next

                If Not Add Then
                    Me.txt1.ValidValues.Add(_DsXml.Tables(i).TableName, _DsXml.Tables(i).TableName)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Parses the XML a second time without a schema, then copies into _DsXml the tables that the
    ''' modal's schema names. Only modal "01" has a schema here; any other modal returns without
    ''' adding tables.
    ''' </summary>
    Private Sub AddTablesModal()
        Dim srTemp As New System.IO.StringReader(_Xml100)
        Dim ds As New DataSet
        ds.EnforceConstraints = False
        ds.ReadXml(srTemp)

        Dim modalFile As String
        Dim dsModal As DataSet
        Select Case _DsXml.Tables("ide").Rows(0).Item("modal")
            Case "01"
                modalFile = String.Format("{0}\Schemas\{1}\cteModalRodoviarioOS_v{1}.xsd", My.Application.Info.DirectoryPath, _CurrentSchemaVersion)
            Case Else
                Return
        End Select

        dsModal = New DataSet()
        dsModal.ReadXmlSchema(modalFile)
        For i As Integer = 0 To dsModal.Tables.Count - 1
            Try
                ' A schema table that is absent from the XML, or that fails to merge, is skipped
                ' by the empty Catch.
                _DsXml.Merge(ds.Tables(dsModal.Tables(i).TableName))
            Catch
            End Try
        Next
    End Sub

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Handles only before-action events of this form's instance.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then

            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key except Tab, and any combo selection, marks the form as changed.
                    ' Setting the caption to "Atualizar" makes the next button click save instead
                    ' of close.
                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    Me.DisposeFRM()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the WithEvents handler, so later application events no longer
    ''' reach this closed form.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsXml = Nothing
        _DsInfCorrecao = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' "OK" means nothing is pending, so the click only closes the form.
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else
                    Me.SaveInfCorrecao()

                    ' The Code is read back after saving, and the reload finds the row. That
                    ' switches the form to edit mode: combo locked, delete button shown.
                    _Code = _DsInfCorrecao.GetValue("Code", 0)
                    Me.LoadDataSourceInfCorrecao()

                    _FrmCCe.LoadGridInfCorrecao()

                    Me.btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveInfCorrecao()
        Dim InfCorrecao = New Entities.Crud.CrudInfCorrecao(_DsInfCorrecao, Me.GetFieldsMapInfCorrecao(), Me.SBOCompany)
        InfCorrecao.Validate()
        InfCorrecao.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' The first button, "Sim", returns 1.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim InfCorrecao = New Entities.Crud.CrudInfCorrecao(_DsInfCorrecao, Me.GetFieldsMapInfCorrecao(), Me.SBOCompany)
                    InfCorrecao.Remove()

                    _FrmCCe.LoadGridInfCorrecao()

                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' The form closes only after the parent grid has been refreshed.
                    Me.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' WithEvents lets _Zoom_SelectedItem receive the pick from each zoom created in
    ''' btnCpl_et_CLICK.
    ''' </summary>
    Private WithEvents _Zoom As ZoomHelper
    Private Sub btnCpl_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCpl.et_CLICK
        If pVal.ActionSuccess Then

            Try
                ' "#" is the combo's no-selection value.
                If Me.txt1.SBOComboBox.Selected.Value = "#" Then
                    Throw New Exception("Selecionar o grupo de informações.")
                End If

                Dim dt As DataTable = _DsXml.Tables(Me.txt1.SBOComboBox.Selected.Value)

                _Zoom = New ZoomHelper()
                _Zoom.Title = String.Format("Informações do grupo {0}", Me.txt1.SBOComboBox.Selected.Value)
                _Zoom.Width = 790
                ' With OK disabled, the zoom returns its result only through the SelectedItem
                ' event.
                _Zoom.DisableOk = True
                ' Opens the group's table so a field can be picked. Its row index plus one becomes
                ' the item number.
                _Zoom.Show(dt, 0)

            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End If
    End Sub

    Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _Zoom.SelectedItem
        _DsInfCorrecao.SetValue("U_campoAlterado", 0, _Zoom.GetSelectedItemName())

        Dim Valor As Object = _Zoom.GetSelectedItem()
        ' A DBNull cell leaves the previous U_valorAlterado in place.
        If Valor IsNot DBNull.Value Then
            _DsInfCorrecao.SetValue("U_valorAlterado", 0, CStr(Valor))
        End If

        _DsInfCorrecao.SetValue("U_nroItemAlterado", 0, CInt(_Zoom.GetRowIndex()) + 1)

        ' Marks the picked values as unsaved until the update button saves them.
        Me.btnUP.SBOButton.Caption = "Atualizar"

        _Zoom.SBOForm.Close()
    End Sub

#End Region

End Class
End Namespace
