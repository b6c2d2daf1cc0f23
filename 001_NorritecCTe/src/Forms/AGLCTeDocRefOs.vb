' Lets the user view, create, change or delete one row of the user table @LORLEZA_CTE_INFNF,
' picked by its Code, from a parent CTe form. Show stores the parent form and the document keys.
' It then loads the matching row into a DB data source, or starts a blank row linked to the
' document, and binds six text fields to that row. The update button works as a two-state switch:
' key presses and combo selections set its caption to "Atualizar", and a save sets it to "OK".
' Save and delete both wrap the same data source in a CrudInfNf with the column map, then have the
' parent reload its grid. Show must run before any button is used, since the handlers rely on the
' fields it sets.
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeDocRefOs
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Parent form; its LoadGridInfDocRef is called after each save or delete so its grid shows the
    ''' current rows.
    ''' </summary>
    Private _FrmCte As AGLCTeOSFrFiEmSCA
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    ''' <summary>
    ''' Used by loading, binding, save and delete; created once per form and queried again on each
    ''' load.
    ''' </summary>
    Private _DsInfNf As SAPbouiCOM.DBDataSource

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Public Sub Show(ByRef FrmCte As AGLCTeOSFrFiEmSCA,
                    DocEntry As Integer,
                    ObjType As Integer,
                    Optional Code As String = "-1")
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops redraws while the source and bindings are set up; Finally unfreezes
            ' even when loading throws, and the error goes to the status bar.
            MyBase.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = CStr(ObjType)
            _Code = Code
            ' Setting the WithEvents field connects the item event handler below, so events on
            ' this form are handled from this point on.
            _Application = MyBase.SBOApplication
            LoadDataSourceInfNf()
            SetDataSourceInfNf()

            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one equality condition on Code; with the default "-1", rows come back only if one has
    ''' that exact code.
    ''' </summary>
    Private Function GetConditionsInfNf() As SAPbouiCOM.Conditions
        Dim oConds As SAPbouiCOM.Conditions
        oConds = New SAPbouiCOM.Conditions
        Dim oCon = oConds.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        Return oConds
    End Function

    ''' <summary>
    ''' Must run before SetDataSourceInfNf, which binds to this source. When nothing matches, an
    ''' empty record is put at row 0 and linked to the parent document. For example, DocEntry 15 and
    ''' ObjType 13 give U_DocEntry "15", U_ObjType "13" and U_tpUT "N". Delete stays hidden because
    ''' no stored row exists yet.
    ''' </summary>
    Private Sub LoadDataSourceInfNf()
        If _DsInfNf Is Nothing Then
            _DsInfNf = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFNF")
        End If
        _DsInfNf.Query(GetConditionsInfNf)

        If _DsInfNf.Size = 0 Then
            _DsInfNf.InsertRecord(0)
            _DsInfNf.SetValue("U_DocEntry", 0, CStr(_DocEntry))
            _DsInfNf.SetValue("U_ObjType", 0, _ObjType)
            _DsInfNf.SetValue("U_tpUT", 0, "N")
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Edits in these six items write into row 0 of the data source, and SaveInfNf stores that row.
    ''' Columns that are not bound keep what the query or the blank insert gave them.
    ''' </summary>
    Private Sub SetDataSourceInfNf()
        txt1.DataBind.SetBound(True, _DsInfNf.TableName, "U_serie")
        txt2.DataBind.SetBound(True, _DsInfNf.TableName, "U_nDoc")
        txt3.DataBind.SetBound(True, _DsInfNf.TableName, "U_nPed")
        txt4.DataBind.SetBound(True, _DsInfNf.TableName, "U_dEmi")
        txt5.DataBind.SetBound(True, _DsInfNf.TableName, "U_vNF")
        txt6.DataBind.SetBound(True, _DsInfNf.TableName, "U_chBpe")
    End Sub


    ''' <summary>
    ''' Column map given to CrudInfNf for both save and remove: name, .NET type and a flag, which is
    ''' True only for U_mod, U_serie, U_nDoc, U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapInfNf() As List(Of CrudUserTable.FieldType)
        Dim Return_Val = New List(Of CrudUserTable.FieldType)
        Return_Val.Add(New CrudUserTable.FieldType("U_nRoma", GetType(String), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_nPed", GetType(String), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_mod", GetType(String), True))
        Return_Val.Add(New CrudUserTable.FieldType("U_serie", GetType(String), True))
        Return_Val.Add(New CrudUserTable.FieldType("U_nDoc", GetType(String), True))
        Return_Val.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vBC", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vICMS", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vBCST", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vST", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vProd", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_vNF", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_nCFOP", GetType(String), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_nPeso", GetType(Double), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_PIN", GetType(String), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_dPrev", GetType(Date), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Return_Val.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return_Val.Add(New CrudUserTable.FieldType("U_tpUT", GetType(String), False))
        Return_Val.Add(New CrudUserTable.FieldType("U_chBpe", GetType(String), False))
        Return Return_Val
    End Function

    ''' <summary>
    ''' Assigned in Show and cleared in DisposeFRM; while it is Nothing, the handler below gets no
    ''' events.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Receives item events for the whole application, so it filters on this form's UID. Before the
    ''' action, any key except Tab, or any combo choice, sets the caption to "Atualizar" so the next
    ''' click saves instead of closing. Unload drops the held references.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        Try
            If (FormUID = MyBase.SBOForm.UniqueID) Then
                If pVal.BeforeAction Then
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                        If Not pVal.CharPressed = vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                        DisposeFRM()
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Before the context menu opens on the given item, adds a string entry under menu "1280"; in
    ''' any other case, removes that entry. The form UID prefix gives each open form its own entry
    ''' ID.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String,
                              Descricao As String,
                              UIDItemRef As String,
                              ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim newID As String
            newID = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                Dim oMenus As SAPbouiCOM.Menus
                Dim oMenuItem As SAPbouiCOM.MenuItem
                oMenuItem = _Application.Menus.Item("1280")
                oMenus = oMenuItem.SubMenus

                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = newID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True

                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(newID)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DisposeFRM()
        _DsInfNf = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' The caption holds the state. "OK" means nothing was edited since the last save, so the click
    ''' just closes the form. Otherwise the row is saved and txt1 to txt3 are locked. Delete is then
    ''' shown because the row now exists, the parent grid is reloaded, and the caption goes back to
    ''' "OK".
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveInfNf()
                    txt4.String = txt4.String
                    txt3.Enabled = False
                    txt1.Enabled = False
                    txt2.Enabled = False
                    btnDel.Visible = True

                    _FrmCte.LoadGridInfDocRef()

                    btnUP.SBOButton.Caption = "OK"
                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' A new CrudInfNf is built for each save over the shared data source; any exception reaches
    ''' the click handler, which shows it on the status bar.
    ''' </summary>
    Private Sub SaveInfNf()
        Dim CrudAbstract As New CrudInfNf(_DsInfNf, GetFieldsMapInfNf, MyBase.SBOCompany)
        CrudAbstract.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' A return value of 1 means the first button, "Sim", was chosen. Only then is the
                ' row removed, the parent grid reloaded and the form closed.
                If MyBase.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim CrudAbstract As New CrudInfNf(_DsInfNf, GetFieldsMapInfNf, MyBase.SBOCompany)
                    CrudAbstract.Remove()
                    MyBase.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    _FrmCte.LoadGridInfDocRef()
                    MyBase.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving, so unsaved edits in the data source are lost with the form.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then MyBase.SBOForm.Close()
    End Sub

End Class
End Namespace
