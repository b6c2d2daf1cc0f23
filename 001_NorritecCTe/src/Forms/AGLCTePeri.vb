' Edits one row of the user table "@LORLEZA_CTE_PERI" that is tied to a document by DocEntry and
' ObjType. Show stores the caller's context, queries the row whose Code matches, prepares a blank
' row when the query returns nothing, and then binds seven text fields to its columns. Editing
' sets the update button caption to "Atualizar". Clicking that button saves through CrudPeri with
' the field map, reloads the row by its Code and sets the caption to "OK", so the next click
' closes the form. Delete asks for confirmation before removing the row, and application events
' are filtered by this form's UID.
Imports B1.Forms.Adapters
Imports System.Resources
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTePeri
    Inherits FormAdapter

    Public Sub New()
        InitializeComponent()
    End Sub
#Region "CHAMADA"

    ''' <summary>
    ''' The form stays frozen while it loads and is unfrozen in Finally, even after an error. Errors
    ''' are shown in the status bar instead of being raised. The default Code "-1" is used in the
    ''' query like any other value.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Integer, ObjType As Integer, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field here is what starts the ItemEvent handler for this
            ' form.
            _Application = Me.SBOApplication

            ' Loading must come first: SetDataSourcePeri reads _DsPeri.TableName, which fails
            ' while _DsPeri is Nothing.
            LoadDataSourcePeri()
            SetDataSourcePeri()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub
#End Region
#Region "FUNÇÕES CONTROLES E EVENTOS"
    Private _FrmCte As LORLEZAFrmCTe
    Private _DocEntry As Integer
    ''' <summary>
    ''' Declared as String, so the Integer passed to Show is converted on assignment and written to
    ''' U_ObjType as text.
    ''' </summary>
    Private _ObjType As String
    Private _Code As String
    Private _DsPeri As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Builds a single condition, Code equal to _Code, so at most the rows with that Code are
    ''' loaded.
    ''' </summary>
    Private Function GetConditionsPeri() As SAPbouiCOM.Conditions
        Dim oConds As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oCond = oConds.Add()
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code

        Return oConds
    End Function
    Private Sub LoadDataSourcePeri()
        ' The data source is added to the form only once. Later reloads run a new query on the
        ' same source.
        If _DsPeri Is Nothing Then _DsPeri = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PERI")

        _DsPeri.Query(GetConditionsPeri)

        ' Size 0 means no row matched, so a new row at index 0 gets the parent keys, the txt1
        ' field stays editable and delete is hidden. An existing row locks txt1 and shows delete.
        If _DsPeri.Size = 0 Then
            _DsPeri.InsertRecord(0)
            _DsPeri.SetValue("U_DocEntry", 0, _DocEntry)
            _DsPeri.SetValue("U_ObjType", 0, _ObjType)

            txt1.String = txt1.String

            txt1.Enabled = True

            Me.btnDel.Visible = False
        Else
            txt2.String = txt2.String
            txt1.Enabled = False
            Me.btnDel.Visible = True
        End If

    End Sub

#Region "DATASOURCE"
    Private Sub SetDataSourcePeri()
        txt1.DataBind.SetBound(True, _DsPeri.TableName, "U_nONU")
        txt2.DataBind.SetBound(True, _DsPeri.TableName, "U_xNomeAE")
        txt3.DataBind.SetBound(True, _DsPeri.TableName, "U_xClaRisco")
        txt4.DataBind.SetBound(True, _DsPeri.TableName, "U_grEmb")
        txt5.DataBind.SetBound(True, _DsPeri.TableName, "U_qTotProd")
        txt6.DataBind.SetBound(True, _DsPeri.TableName, "U_qVolTipo")
        txt7.DataBind.SetBound(True, _DsPeri.TableName, "U_pontoFulgor")
    End Sub
    ''' <summary>
    ''' CrudPeri uses this map for validation and saving. The third argument is True only for
    ''' U_nONU, U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapPeri() As List(Of CrudUserTable.FieldType)
        Dim olist As New List(Of CrudUserTable.FieldType)

        olist.Add(New CrudUserTable.FieldType("U_nONU", GetType(String), True))
        olist.Add(New CrudUserTable.FieldType("U_xNomeAE", GetType(String), False))
        olist.Add(New CrudUserTable.FieldType("U_xClaRisco", GetType(String), False))
        olist.Add(New CrudUserTable.FieldType("U_grEmb", GetType(String), False))
        olist.Add(New CrudUserTable.FieldType("U_qTotProd", GetType(String), False))
        olist.Add(New CrudUserTable.FieldType("U_qVolTipo", GetType(String), False))
        olist.Add(New CrudUserTable.FieldType("U_pontoFulgor", GetType(String), False))

        olist.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        olist.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))


        Return olist

    End Function
#End Region

    Private WithEvents _Application As SAPbouiCOM.Application
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The handler receives events from every form in the application, so only this form's UID
        ' gets through.
        If Not FormUID = Me.SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction Then
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_VALIDATE Then
                ' Any validate event, or any key other than Tab, marks the form as changed, so the
                ' next click saves instead of closing.
                If Not pVal.CharPressed = vbKeyTab Then btnUP.SBOButton.Caption = "Atualizar"
            ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                ' Releasing _Application on close stops this handler from getting any further
                ' events.
                DisposeFRM()
            End If
        End If

    End Sub
    Private Sub DisposeFRM()
        _DsPeri = Nothing
        _Application = Nothing
    End Sub
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' The caption holds the button's state: "OK" closes the form, and any other
                ' caption saves.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SavePeri()

                    ' Re-querying by the Code now in row 0 puts a newly saved row in existing-row
                    ' mode, with the key locked and delete visible.
                    _Code = _DsPeri.GetValue("Code", 0).Trim
                    LoadDataSourcePeri()

                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    Private Sub SavePeri()
        ' Validate runs before Save. An exception from either one skips the reload and the caption
        ' change and is shown in the status bar.
        Dim CrudPeri As CrudPeri = New CrudPeri(_DsPeri, GetFieldsMapPeri, Me.SBOCompany)
        CrudPeri.Validate()
        CrudPeri.Save()
    End Sub
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then Me.SBOForm.Close()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". Any other answer leaves the
                ' row in place.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim CrudPeri As CrudPeri = New CrudPeri(_DsPeri, GetFieldsMapPeri, Me.SBOCompany)

                    CrudPeri.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    Me.SBOForm.Close()

                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
#End Region

End Class
End Namespace
