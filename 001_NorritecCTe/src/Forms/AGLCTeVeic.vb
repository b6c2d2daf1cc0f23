' Edits one vehicle record of the "@LORLEZA_CTE_VEIC" user table, tied to a document entry and
' object type, on a SAP Business One UI form. Show stores the caller's keys, queries the record by
' Code and, if none is found, seeds a blank row holding the document keys before binding the
' fields and filling the combos. Key presses and combo selections set the update button caption to
' "Atualizar". Clicking it then saves through CrudVeic, reloads by Code and sets the caption to
' "OK", so the next click closes the form. Deleting asks for confirmation, and unloading the form
' releases the data source and the event hook.
Imports B1.Forms

Namespace Forms
Public Class AGLCTeVeic
#Region "Construtores"

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Call after construction. Loading comes before binding because SetDataSourceVeic binds to the
    ''' data source that LoadDataSourceVeic creates. Code picks the record and defaults to "-1".
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Integer, ObjType As Integer, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops repainting while fields are bound and filled. The Finally block
            ' unfreezes even if a step throws, and any error goes to the status bar instead of
            ' reaching the caller.
            MyBase.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field connects _Application_ItemEvent, so this form gets
            ' application item events only from this point on.
            _Application = SBOApplication

            'Carregar DataSources necessários
            LoadDataSourceVeic()
            'fazer os binds necessários nos objetos
            SetDataSourceVeic()
            AddValidValuesCombos()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#End Region

#Region "Properties"

    Dim _FrmCte As LORLEZAFrmCTe
    Dim _DocEntry As Integer
    ''' <summary>
    ''' Show passes an Integer, which is stored here as text; this is the value written into
    ''' U_ObjType for a new row.
    ''' </summary>
    Dim _ObjType As String
    Dim _Code As String

    ''' <summary>
    ''' Created once by LoadDataSourceVeic and reused when the form reloads after a save; DisposeFRM
    ''' clears it.
    ''' </summary>
    Dim _DsVeic As SAPbouiCOM.DBDataSource

#End Region

#Region "Load and Define"
    ''' <summary>
    ''' Builds a single equality filter on Code. Because Code is the key of a user table, the query
    ''' returns zero rows or one.
    ''' </summary>
    Private Function GetConditionsVeic() As SAPbouiCOM.Conditions

        Dim oCons As SAPbouiCOM.Conditions
        oCons = New SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons
    End Function
    Private Sub LoadDataSourceVeic()

        ' The Nothing check lets the reload after a save reuse the existing data source instead of
        ' adding it to the form again.
        If _DsVeic Is Nothing Then
            _DsVeic = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_VEIC")
        End If
        _DsVeic.Query(GetConditionsVeic)
        ' Size 0 means no record has this Code. A new row is inserted in memory only, stamped with
        ' the document keys, the plate field stays editable and delete is hidden. When a record is
        ' found, the plate field is locked and delete is shown.
        If _DsVeic.Size = 0 Then
            _DsVeic.InsertRecord(0)
            _DsVeic.SetValue("U_DocEntry", 0, _DocEntry)
            _DsVeic.SetValue("U_ObjType", 0, _ObjType)

            txt3.String = txt3.String
            txt3.Enabled = True
            btnDel.Visible = False
            btnZVec.Visible = True
        Else
            txt2.String = txt2.String
            txt3.Enabled = False
            btnDel.Visible = True
            btnZVec.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Each field is bound to a column, so user edits land in row 0, which SaveVeic and the delete
    ''' handler pass to CrudVeic.
    ''' </summary>
    Private Sub SetDataSourceVeic()

        Me.txt2.DataBind.SetBound(True, _DsVeic.TableName, "U_RENAVAM")
        Me.txt3.DataBind.SetBound(True, _DsVeic.TableName, "U_placa")
        Me.txt4.DataBind.SetBound(True, _DsVeic.TableName, "U_tara")
        Me.txt5.DataBind.SetBound(True, _DsVeic.TableName, "U_capKG")
        Me.txt6.DataBind.SetBound(True, _DsVeic.TableName, "U_capM3")
        Me.txt7.DataBind.SetBound(True, _DsVeic.TableName, "U_tpProp")
        Me.txt8.DataBind.SetBound(True, _DsVeic.TableName, "U_tpVeic")
        Me.txt9.DataBind.SetBound(True, _DsVeic.TableName, "U_tpRod")
        Me.txt10.DataBind.SetBound(True, _DsVeic.TableName, "U_tpCar")
        Me.txt11.DataBind.SetBound(True, _DsVeic.TableName, "U_UF")

        Me.txt12.DataBind.SetBound(True, _DsVeic.TableName, "U_CPF")
        Me.txt13.DataBind.SetBound(True, _DsVeic.TableName, "U_CNPJ")
        Me.txt14.DataBind.SetBound(True, _DsVeic.TableName, "U_RNTRC")
        Me.txt15.DataBind.SetBound(True, _DsVeic.TableName, "U_xNome")
        Me.txt16.DataBind.SetBound(True, _DsVeic.TableName, "U_IE")
        Me.txt17.DataBind.SetBound(True, _DsVeic.TableName, "U_UFP")
        Me.txt18.DataBind.SetBound(True, _DsVeic.TableName, "U_tpPropi")
    End Sub
    ''' <summary>
    ''' Each entry gives a column name, a .NET type and a flag; the flag is True only for U_placa,
    ''' U_DocEntry and U_ObjType. The list is rebuilt on every call and used by both save and
    ''' remove.
    ''' </summary>
    Private Function GetFieldsMapVeic() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)

        Dim list As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_RENAVAM", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_placa", GetType(String), True))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tara", GetType(Integer), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_capKG", GetType(Integer), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_capM3", GetType(Integer), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpProp", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpVeic", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpRod", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpCar", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_UF", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CPF", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_RNTRC", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_IE", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_UFP", GetType(String), False))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpPropi", GetType(String), False))

        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        list.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return list
    End Function

#Region "Combo Box"
    ''' <summary>
    ''' The combo keys are the codes stored in the bound columns; the Portuguese texts are only the
    ''' labels the user sees.
    ''' </summary>
    Private Sub AddValidValuesCombos()
        AddValidValuesTpProp()
        AddValidValuesTpVeic()
        AddValidValuesTpRod()
        AddValidValuesTpCar()
        AddValidValuesTpPropi()
    End Sub
    Private Sub AddValidValuesTpProp()
        Me.txt7.SBOComboBox.ValidValues.Add("P", "Próprio")
        Me.txt7.SBOComboBox.ValidValues.Add("T", "Terceiro")
    End Sub
    Private Sub AddValidValuesTpVeic()
        Me.txt8.SBOComboBox.ValidValues.Add("0", "Tração")
        Me.txt8.SBOComboBox.ValidValues.Add("1", "Reboque")
    End Sub
    Private Sub AddValidValuesTpRod()
        ' These codes are two-digit strings, unlike the single digits used for tpVeic, so the
        ' stored value keeps its leading zero, for example "03" rather than "3".
        Me.txt9.SBOComboBox.ValidValues.Add("00", "Não aplicável")
        Me.txt9.SBOComboBox.ValidValues.Add("01", "Truck")
        Me.txt9.SBOComboBox.ValidValues.Add("02", "Toco")
        Me.txt9.SBOComboBox.ValidValues.Add("03", "Cavalo Mecânico")
        Me.txt9.SBOComboBox.ValidValues.Add("04", "VAN")
        Me.txt9.SBOComboBox.ValidValues.Add("05", "Utilitário")
        Me.txt9.SBOComboBox.ValidValues.Add("06", "Outros")
    End Sub
    Private Sub AddValidValuesTpCar()
        Me.txt10.SBOComboBox.ValidValues.Add("00", "Não aplicável")
        Me.txt10.SBOComboBox.ValidValues.Add("01", "Aberta")
        Me.txt10.SBOComboBox.ValidValues.Add("02", "Fechada/Baú")
        Me.txt10.SBOComboBox.ValidValues.Add("03", "Granelera")
        Me.txt10.SBOComboBox.ValidValues.Add("04", "Porta Container")
        Me.txt10.SBOComboBox.ValidValues.Add("05", "Sider")
    End Sub
    Private Sub AddValidValuesTpPropi()
        Me.txt18.SBOComboBox.ValidValues.Add("0", "TAC – Agregado")
        Me.txt18.SBOComboBox.ValidValues.Add("1", "TAC Independente")
        Me.txt18.SBOComboBox.ValidValues.Add("2", "Outros")
    End Sub
#End Region
#End Region

#Region "Eventos"

    Private WithEvents _Application As SAPbouiCOM.Application
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' ItemEvent fires for every open form, so comparing UniqueID limits the handling to this
        ' instance.
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                ' Before a keystroke or combo choice takes effect, the caption changes to
                ' "Atualizar", so the next button click saves instead of closing. Tab is left out
                ' so that moving between fields does not count as a change.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If
            ElseIf Not pVal.BeforeAction Then
                ' Cleanup runs after unload, once the form is gone.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting _Application to Nothing removes the WithEvents handler, so a closed form stops
    ''' receiving application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsVeic = Nothing

        'Remove esse evento
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' ActionSuccess means the click has already completed. The caption acts as state: "OK"
            ' means there have been no edits since the last load or save, so the click closes the
            ' form; any other caption triggers a save.
            If pVal.ActionSuccess Then
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else
                    SaveVeic()
                    ' Code is read back from row 0 and the record is reloaded. If the save filled
                    ' in Code for a new row, the reload finds it and switches to the
                    ' existing-record layout.
                    _Code = _DsVeic.GetValue("Code", 0).Trim
                    LoadDataSourceVeic()
                    ' Reached only if SaveVeic did not throw. On failure the caption stays
                    ' "Atualizar" and the message appears in the status bar.
                    Me.btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    Private Sub SaveVeic()
        Dim Crud = New Entities.Crud.CrudVeic(_DsVeic, GetFieldsMapVeic, SBOCompany)
        ' Validate runs first, so an exception from it stops the call before Save.
        Crud.Validate()
        Crud.Save()
    End Sub
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns the 1-based index of the button pressed, so 1 means "Sim".
                ' The second argument makes "Não" the default button.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim Crud = New Entities.Crud.CrudVeic(_DsVeic, GetFieldsMapVeic, SBOCompany)
                    Crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' Closing the form raises the unload event, which leads to DisposeFRM.
                    MyBase.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' This button is visible only when LoadDataSourceVeic found no record for the Code.
    ''' </summary>
    Private Sub btnZVec_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZVec.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmVeiculos()
        End If
    End Sub
    Private Sub OpenFrmVeiculos()
        Try

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
#End Region

End Class
End Namespace
