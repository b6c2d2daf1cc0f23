' Edits one record of the @LORLEZA_CTE_AQ_INFNFE user table for a parent AGLCTeDetCont form. Show
' stores the parent keys, then loads the record by Code and binds two text fields to it. If no
' record is found, a new row is prepared. The update button's caption tracks state: a key press or
' combo choice sets it to "Atualizar", a save sets it to "OK", and clicking "OK" closes the form.
' Saving and deleting go through CrudNFes and then reload the parent's NFe grid; unloading the
' form releases the data source and the event hook.
Namespace Forms
Public Class AGLCTeNFes
    Inherits B1.Forms.Adapters.FormAdapter

    Dim _FrmDetCont As AGLCTeDetCont
    Dim _DocEntry As Integer
    Dim _ObjType As String
    Dim _CodeDetCont As String
    Dim _Code As String
    Dim _Ds As SAPbouiCOM.DBDataSource
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be called after construction. Code selects the record to edit; when the query finds
    ''' nothing, the form switches to new-record mode.
    ''' </summary>
    Public Sub Show(ByRef FrmDetCont As AGLCTeDetCont, DocEntry As Integer, ObjType As Integer, CodeDetCont As String, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form is frozen while loading; the Finally block unfreezes it even if loading
            ' throws.
            SBOForm.Freeze(True)

            _FrmDetCont = FrmDetCont
            _DocEntry = DocEntry
            _ObjType = ObjType
            _CodeDetCont = CodeDetCont
            _Code = Code
            ' Assigning the WithEvents field is what wires _Application_ItemEvent for this
            ' instance; DisposeFRM clears it again.
            _Application = SBOApplication

            LoadDataSource()
            SetDataSource()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch e As Exception
            SBOApplication.StatusBar.SetText(e.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a single condition Code = _Code for the data source query.
    ''' </summary>
    Private Function GetConditions() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions = New SAPbouiCOM.ConditionsClass()
        Dim oCondition As SAPbouiCOM.Condition = oConditions.Add()

        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    Private Sub LoadDataSource()

        ' The data source is added only once per form, so later calls just re-query it.
        If _Ds Is Nothing Then
            _Ds = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQ_INFNFE")
        End If
        _Ds.Query(GetConditions())

        ' When nothing matched, a blank row is inserted at index 0 and stamped with the parent
        ' keys, and delete is hidden. When a row matched, U_chCte is locked and delete is shown.
        If _Ds.Size = 0 Then
            _Ds.InsertRecord(0)
            _Ds.SetValue("U_DocEntry", 0, _DocEntry)
            _Ds.SetValue("U_ObjType", 0, _ObjType)
            _Ds.SetValue("U_CodeDetCont", 0, _CodeDetCont)
            txt1.String = txt1.String
            btnDel.Visible = False
        Else
            txt2.String = txt2.String
            txt1.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binding runs after LoadDataSource so the controls show the row just loaded or inserted.
    ''' </summary>
    Private Sub SetDataSource()
        txt1.DataBind.SetBound(True, _Ds.TableName, "U_chCte")
        txt2.DataBind.SetBound(True, _Ds.TableName, "U_unidRat")
    End Sub

    ''' <summary>
    ''' Field list handed to CrudNFes. The Boolean flag is set for the two string fields and clear
    ''' for U_unidRat.
    ''' </summary>
    Private Function GetFieldsMap() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim _FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        _FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeDetCont", GetType(String), True))
        _FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), True))
        _FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_unidRat", GetType(Double), False))
        Return _FieldsMap
    End Function
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' The application-level handler sees events from every form, so only this form's UniqueID is
    ''' handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key except Tab marks the form as changed, so the next button click saves
                    ' instead of closing.
                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _Ds = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' The caption acts as the state. If Save throws, the caption stays "Atualizar" and the error
    ''' appears in the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    Save()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    txt2.String = txt2.String
                    txt1.Enabled = False
                    btnDel.Visible = True
                    _FrmDetCont.LoadGridNFes()
                End If
            End If
        Catch e As Exception
            SBOApplication.SetStatusBarMessage(e.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub Save()
        ' Validate runs before Save, so a validation exception stops the write.
        Dim crud As New Entities.Crud.CrudNFes(_Ds, GetFieldsMap, SBOCompany)
        crud.Validate()
        crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim crud As New Entities.Crud.CrudNFes(_Ds, GetFieldsMap, SBOCompany)
                    crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    ' The parent grid is reloaded before this form closes, so it no longer lists
                    ' the removed row.
                    _FrmDetCont.LoadGridNFes()

                    SBOForm.Close()
                End If
            End If
        Catch e As Exception
            SBOApplication.SetStatusBarMessage(e.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
