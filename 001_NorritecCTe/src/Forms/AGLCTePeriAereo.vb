' Edits one row of the user table @LORLEZA_CTE_PERIAEREO that belongs to the document of a parent
' AGLCTeFrMAer form, through the SAP Business One UI API. Show stores the keys and the parent,
' fills the unit combo, then loads the row by Code and binds the four fields to it. If no row
' matches, it creates a blank one tied to DocEntry and ObjType. The update button's caption holds
' the form's state: any edit sets it to "Atualizar", and a successful save sets it to "OK", so the
' next click closes the form. Save and delete both go through CrudPeriAereo and then reload the
' parent's grid.
Imports B1.Forms
Imports B1.Forms.Adapters
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Partial Public Class AGLCTePeriAereo
    Inherits FormAdapter

    Public Sub New()
        InitializeComponent()

    End Sub

    Private _FrmCte As AGLCTeFrMAer
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _Ds As SAPbouiCOM.DBDataSource


    ''' <summary>
    ''' FrmCte is kept so that later saves and deletes can refresh its grid.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrMAer, DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")

        Try
            MyBase.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while it is filled, and the Finally block unfreezes it even
            ' when a step throws.
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what starts _Application_ItemEvent receiving
            ' application events.
            _Application = SBOApplication

            AddValidValuesCombos()

            LoadDataSource()

            SetDataSource()

            ' Clears the "opening" message, but only when every step above succeeded; on error,
            ' the exception text replaces it instead.
            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try


    End Sub

    Private Sub AddValidValuesCombos()
        LoadComboUnid()
    End Sub

    ''' <summary>
    ''' The keys 1 to 5 are stored in U_uniAP, which GetFieldsMap maps as Integer.
    ''' </summary>
    Private Sub LoadComboUnid()
        With txt4.ValidValues
            .Add("1", "KG")
            .Add("2", "KG G")
            .Add("3", "LITROS")
            .Add("4", "TI")
            .Add("5", "Unidades")
        End With
    End Sub
    Private Function GetConditions() As SAPbouiCOM.Conditions
        Dim Ret As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions()
        Dim Cnd As SAPbouiCOM.Condition = Ret.Add()
        Cnd.Alias = "Code"
        Cnd.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Cnd.CondVal = _Code
        Return Ret
    End Function

    ''' <summary>
    ''' The data source is added only once per form, so a repeated load runs the query again on the
    ''' same source.
    ''' </summary>
    Private Sub LoadDataSource()

        If _Ds Is Nothing Then
            _Ds = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PERIAEREO")
        End If

        _Ds.Query(Me.GetConditions)

        ' With no matching row, one record is inserted at index 0 and stamped with the parent
        ' keys, and it is left in memory until it is saved. The key field txt1 stays editable and
        ' delete is hidden. An existing row locks txt1 and shows delete instead.
        If _Ds.Size = 0 Then
            _Ds.InsertRecord(0)
            _Ds.SetValue("U_DocEntry", 0, _DocEntry)
            _Ds.SetValue("U_ObjType", 0, _ObjType)
            txt1.String = txt1.String
            txt1.Enabled = True
            btnDel.Visible = False
        Else
            txt2.String = txt2.String
            txt1.Enabled = False
            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSource()
        txt1.DataBind.SetBound(True, _Ds.TableName, "U_nONU")
        txt2.DataBind.SetBound(True, _Ds.TableName, "U_qTotEmb")
        txt3.DataBind.SetBound(True, _Ds.TableName, "U_qTotProd")
        txt4.DataBind.SetBound(True, _Ds.TableName, "U_uniAP")
    End Sub


#Region "App Events"
    ''' <summary>
    ''' U_nONU is the only entry whose third argument is True. The types here must agree with the
    ''' values in the bound fields.
    ''' </summary>
    Private Function GetFieldsMap() As List(Of CrudUserTable.FieldType)

        Dim Ret As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)

        Ret.Add(New CrudUserTable.FieldType("U_nONU", GetType(String), True))
        Ret.Add(New CrudUserTable.FieldType("U_qTotEmb", GetType(String), False))
        Ret.Add(New CrudUserTable.FieldType("U_qTotProd", GetType(Double), False))
        Ret.Add(New CrudUserTable.FieldType("U_uniAP", GetType(Integer), False))

        Return Ret

    End Function

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' ItemEvent is raised for every open form, so events from other forms are ignored here.
        If FormUID <> Me.SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction Then

            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                ' Tab only moves focus, so it does not mark the form as changed.
                If (pVal.CharPressed <> vbKeyTab) Then
                    btnUP.SBOButton.Caption = "Atualizar"
                End If

            ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                DisposeFRM()

            End If

        End If

    End Sub

    Private Sub DisposeFRM()

        _Ds = Nothing
        ' Setting the WithEvents field to Nothing detaches the handler, so a closed form no longer
        ' reacts to application events.
        _Application = Nothing

    End Sub


    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try
            If pVal.ActionSuccess Then

                ' The caption is "OK" only after a successful save and before any further edit, so
                ' in that state a click just closes the form.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    ' If Save throws, the caption stays "Atualizar" and the Catch block shows the
                    ' message.
                    Me.Save()
                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    txt2.String = txt2.String
                    ' This mirrors LoadDataSource for an existing row: the key is locked and
                    ' delete becomes available.
                    txt1.Enabled = False
                    btnDel.Visible = True
                    _FrmCte.LoadGridPeriAereo()

                End If
            End If

        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try


    End Sub

    Private Sub Save()

        Dim CrudFrmProp As New CrudPeriAereo(_Ds, Me.GetFieldsMap, Me.SBOCompany)
        ' Validate runs first, and if it throws, nothing is written.
        CrudFrmProp.Validate()
        CrudFrmProp.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK


        Try

            If pVal.ActionSuccess Then

                ' Default button 2 makes "Não" the default choice. Only "Sim", which returns 1,
                ' deletes the row.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim CrudObj = New CrudPeriAereo(_Ds, Me.GetFieldsMap, Me.SBOCompany)
                    CrudObj.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridPeriAereo()

                    Me.SBOForm.Close()
                End If

            End If

        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If

    End Sub

#End Region

End Class

End Namespace
