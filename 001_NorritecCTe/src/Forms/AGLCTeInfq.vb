' Edits a single row of the user table @LORLEZA_CTE_INFQ for a document given by DocEntry and
' ObjType, opened from an AGLCTeFrFinEmi form. Show stores the caller's keys, queries the table by
' Code, binds three items to its columns and fills the unit combo. Editing changes the update
' button's caption to "Atualizar". The next click saves through CrudInfq, reloads the row and
' refreshes the caller's grid, and the click after that closes the form. Delete removes the row
' after confirmation, and form unload releases the data source and the application reference.
Imports System.Exception
Imports System.Collections.Generic
Imports B1Tax.Utils.Abstractions
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeInfq
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Caller form; its LoadGridInfq is called after every save and delete so its grid shows the
    ''' current rows.
    ''' </summary>
    Private _FrmCte As AGLCTeFrFinEmi
    Private _DocEntry As Integer
    Private _ObjType As String
    ''' <summary>
    ''' Filter value for the query; when no row has this Code, LoadDataSourceInfq starts a new
    ''' record instead.
    ''' </summary>
    Private _Code As String
    Private _DsInfq As SAPbouiCOM.DBDataSource

    Public Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional ByVal Code As String = "-1")

        Try

            MyBase.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field hooks _Application_ItemEvent to the application's
            ' item events.
            _Application = SBOApplication

            LoadDataSourceInfq()

            ' Binding uses _DsInfq.TableName, so the data source must already exist from
            ' LoadDataSourceInfq.
            SetDataSourceInfq()

            AddValidValuesCombos()

            ' Clears the "Aguarde" message; on an exception the error message is shown instead.
            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))

        Catch ex As System.Exception

            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally

            Me.SBOForm.Freeze(False)

        End Try

    End Sub

    ''' <summary>
    ''' One equality condition on Code, read from _Code at call time, so a reload after saving
    ''' queries the updated key.
    ''' </summary>
    Private Function GetConditionsInfq() As SAPbouiCOM.Conditions

        Dim mConditions As New SAPbouiCOM.Conditions
        Dim mCondition As SAPbouiCOM.Condition

        mCondition = mConditions.Add
        mCondition.Alias = "Code"
        mCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        mCondition.CondVal = _Code

        Return (mConditions)

    End Function

    ''' <summary>
    ''' The DBDataSource is added only on the first call and is reused when the row is reloaded
    ''' after a save.
    ''' </summary>
    Private Sub LoadDataSourceInfq()

        If _DsInfq Is Nothing Then
            _DsInfq = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFQ")
        End If

        ' Carrega as condições
        _DsInfq.Query(GetConditionsInfq)

        ' No match puts the form in new mode: a blank row 0 gets the caller's DocEntry and
        ' ObjType, the two bound fields are enabled and Delete is hidden. A match locks those
        ' fields and shows Delete.
        If _DsInfq.Size = 0 Then

            _DsInfq.InsertRecord(0)

            ' Posiciona no primeiro registro
            _DsInfq.SetValue("U_DocEntry", 0, _DocEntry)
            _DsInfq.SetValue("U_ObjType", 0, _ObjType)

            txt1.SBOComboBox.Active = True

            txt1.Enabled = True
            txt2.Enabled = True

            btnDel.Visible = False

        Else

            txt3.String = txt3.String
            txt1.Enabled = False
            txt2.Enabled = False

            btnDel.Visible = True

        End If

    End Sub

    Private Sub SetDataSourceInfq()

        ' Values typed into these items go straight into row 0 of _DsInfq, which is the row that
        ' CrudInfq reads.
        txt1.DataBind.SetBound(True, _DsInfq.TableName, "U_cUnid")
        txt2.DataBind.SetBound(True, _DsInfq.TableName, "U_tpMed")
        txt3.DataBind.SetBound(True, _DsInfq.TableName, "U_qCarga")

    End Sub

    ''' <summary>
    ''' Shared so the same column map serves both save and delete; U_qCarga is the only entry built
    ''' with False.
    ''' </summary>
    Public Shared Function GetFieldsMapInfq() As List(Of CrudUserTable.FieldType)

        Dim FieldsMap As New List(Of CrudUserTable.FieldType)

        FieldsMap.Add(New CrudUserTable.FieldType("U_cUnid", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_tpMed", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_qCarga", GetType(Double), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        GetFieldsMapInfq = FieldsMap

    End Function

    Private Sub AddValidValuesCombos()

        AddValidValuesCUnid()

    End Sub

    Private Sub AddValidValuesCUnid()

        ' The first argument is stored in U_cUnid and the second is displayed, so picking "KG"
        ' stores "01".
        With txt1.SBOComboBox.ValidValues
            .Add("00", "M3")
            .Add("01", "KG")
            .Add("02", "TON")
            .Add("03", "UNIDADE")
            .Add("04", "LITROS")
            .Add("05", "MMBTU")
        End With

    End Sub

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Receives events for every form, so the UniqueID check limits it to this one; any
    ''' after-action key other than Tab, or any combo selection, marks the record as changed through
    ''' the caption.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = Me.SBOForm.UniqueID Then

            If pVal.BeforeAction Then
            Else

                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed = vbKeyTab Then
                    Else
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Setting _Application to Nothing also detaches this WithEvents handler.
                    DisposeFRM()
                End If

            End If

        End If

    End Sub

    Private Sub DisposeFRM()

        _DsInfq = Nothing
        _Application = Nothing

    End Sub

    ''' <summary>
    ''' The caption acts as state: "OK" means there is nothing to save, so the click closes the
    ''' form.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try


            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    SaveInfq()

                    ' Code is read back from row 0 after the save, so the following reload queries
                    ' that row.
                    _Code = _DsInfq.GetValue("Code", 0).Trim

                    LoadDataSourceInfq()

                    _FrmCte.LoadGridInfq()

                    ' Runs only if SaveInfq did not throw, so a failed save leaves "Atualizar" in
                    ' place for a retry.
                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As System.Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Validate runs before Save; an exception from either reaches btnUP's handler and is shown on
    ''' the status bar.
    ''' </summary>
    Private Sub SaveInfq()

        Dim Crud As New CrudInfq(_DsInfq, GetFieldsMapInfq, SBOCompany)

        Crud.Validate()
        Crud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try

            If pVal.ActionSuccess Then

                ' 1 is the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim Crud As New CrudInfq(_DsInfq, GetFieldsMapInfq, SBOCompany)

                    Crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridInfq()
                    Me.SBOForm.Close()

                End If

            End If

        Catch ex As System.Exception

            SBOApplication.SetStatusBarMessage(ex.Message)

        End Try

    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then
            ' Closes without calling SaveInfq.
            btnCancel.SBOForm.Close()
        End If

    End Sub


End Class
End Namespace
