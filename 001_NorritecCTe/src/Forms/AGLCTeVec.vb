' Edits one new-vehicle record of the user table @LORLEZA_CTE_VEICNOVOS from a child form opened
' by an AGLCTeFrFinEmi form. Show stores the document key and record Code, queries the table by
' that Code and binds six text fields to its columns; when no row matches, a blank row is seeded
' with DocEntry and ObjType. Typing sets the update button's caption to "Atualizar". Clicking it
' then saves through CrudVeicNovos, reloads the record, refreshes the caller's grid and sets the
' caption to "OK", so the next click closes the form. Delete removes the record, refreshes the
' caller and closes; unloading releases the data source and event hook.
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace Forms
Partial Public Class AGLCTeVec
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Construtores "

    Private _FrmCte As AGLCTeFrFinEmi
    Private _DocEntry As Int32
    Private _ObjType As String
    Private _Code As String
    Private _DsVeicNovos As DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Code selects the record to edit; when the query by it finds no row, the form starts a new
    ''' record for this DocEntry and ObjType instead.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            ' Freezing lets loading and binding redraw once; the Finally block unfreezes even when
            ' a step throws.
            Me.SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what connects _Application_ItemEvent; DisposeFRM
            ' clears it again.
            _Application = SBOApplication

            'Carrega Veículos
            Me.LoadDataSourceVeicNovos()
            ' Binding must follow loading, because LoadDataSourceVeicNovos creates the data source
            ' the bindings name.
            Me.SetDataSourceVeicNovos()

            Me.SBOApplication.StatusBar.SetText(String.Empty, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

#End Region

#Region " Veículos Novos "

    ''' <summary>
    ''' Builds a single condition, Code equal to _Code, so the query returns at most the rows with
    ''' that Code.
    ''' </summary>
    Private Function GetConditionsVeicNovos() As Conditions
        Dim oConds As Conditions = New ConditionsClass
        Dim oCond As Condition = oConds.Add()

        oCond.Alias = "Code"
        oCond.Operation = BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code

        Return oConds

    End Function

    Private Sub LoadDataSourceVeicNovos()

        ' The data source is added once and reused when the form reloads after a save.
        If _DsVeicNovos Is Nothing Then
            _DsVeicNovos = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_VEICNOVOS")
        End If

        _DsVeicNovos.Query(GetConditionsVeicNovos)

        ' Size 0 means a new record: row 0 is seeded with the document link, the chassis field
        ' stays editable and delete is hidden; an existing record locks the chassis and shows
        ' delete.
        If _DsVeicNovos.Size = 0 Then
            _DsVeicNovos.InsertRecord(0)
            _DsVeicNovos.SetValue("U_DocEntry", 0, _DocEntry)
            _DsVeicNovos.SetValue("U_ObjType", 0, _ObjType)
            txt1.String = txt1.String
            txt1.Enabled = True
            btnDel.Visible = False
        Else
            txt2.String = txt2.String
            txt1.Enabled = False
            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceVeicNovos()

        txt1.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_chassi")
        txt2.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_cCor")
        txt3.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_xCor")
        txt4.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_cMod")
        txt5.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_vUnit")
        txt6.DataBind.SetBound(True, _DsVeicNovos.TableName, "U_vFrete")

    End Sub

    ''' <summary>
    ''' Column map handed to CrudVeicNovos for save and delete, giving each bound column its CLR
    ''' type.
    ''' </summary>
    Private Function GetFieldsMapVeicNovos() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim retorno As List(Of Entities.Crud.Interface.CrudUserTable.FieldType) = New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)()
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chassi", GetType(String), True))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cCor", GetType(String), False))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xCor", GetType(String), False))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMod", GetType(String), False))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vUnit", GetType(Double), False))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vFrete", GetType(Double), False))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
        retorno.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return retorno
    End Function


    Private WithEvents _Application As SAPbouiCOM.Application
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' The application-wide event fires for every open form, so only this form's before-action
        ' events are handled.
        If FormUID <> Me.SBOForm.UniqueID Then Exit Sub
        If Not pVal.BeforeAction Then Exit Sub

        ' Any key except Tab, or a combo choice, marks the form as changed by setting the caption,
        ' so the next click saves instead of closing.
        If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
            If pVal.CharPressed <> vbKeyTab Then
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
            DisposeFRM()
        End If

    End Sub

    Private Sub DisposeFRM()
        _DsVeicNovos = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try

            If pVal.ActionSuccess Then

                ' The caption serves as the form's state: "OK" means nothing is pending.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    Me.SaveVeicNovos()

                    ' Reading Code back from row 0 lets a newly inserted record be requeried as
                    ' existing, which locks the chassis and shows delete.
                    _Code = _DsVeicNovos.GetValue("Code", 0).Trim
                    Me.LoadDataSourceVeicNovos()
                    _FrmCte.LoadGridVeicNovos()
                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                End If

            End If

        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try

    End Sub

    Private Sub SaveVeicNovos()
        Dim oCrudVeicNovos As New Norritec.CTe.Entities.Crud.CrudVeicNovos(_DsVeicNovos, Me.GetFieldsMapVeicNovos, Me.SBOCompany)

        ' Validate runs before Save; an exception from either skips the reload, keeps the
        ' "Atualizar" caption and shows the message.
        oCrudVeicNovos.Validate()
        oCrudVeicNovos.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try

            If pVal.ActionSuccess Then

                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim oCrudVeicNovos As New Norritec.CTe.Entities.Crud.CrudVeicNovos(_DsVeicNovos, Me.GetFieldsMapVeicNovos, Me.SBOCompany)
                    oCrudVeicNovos.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridVeicNovos()
                    Me.SBOForm.Close()
                End If

            End If

        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try


    End Sub

    ''' <summary>
    ''' Closes without saving; pending edits are discarded.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then Me.SBOForm.Close()

    End Sub

#End Region


End Class
End Namespace
