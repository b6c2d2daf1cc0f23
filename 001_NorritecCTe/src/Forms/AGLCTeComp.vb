Imports B1.Forms
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Partial Public Class AGLCTeComp
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Variables"
    ''' <summary>
    ''' Var Frm Pai
    ''' </summary>
    ''' <remarks></remarks>
    Private _FrmCte As AGLCTeFrSerImp

    ''' <summary>
    ''' Chave primária formulário pai
    ''' </summary>
    ''' <remarks></remarks>
    Private _DocEntry As Integer

    ''' <summary>
    ''' Tipo do documento SAP
    ''' </summary>
    ''' <remarks></remarks>
    Private _ObjType As String

    ''' <summary>
    ''' Chave primária formulário atual
    ''' </summary>
    ''' <remarks></remarks>
    Private _Code As String

    ''' <summary>
    ''' DataSource para manipulação da utable
    ''' </summary>
    ''' <remarks></remarks>
    Private _DsComp As DBDataSource
#End Region

#Region "Methods"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Show
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrSerImp,
                              ByVal DocEntry As Integer,
                              ByVal ObjType As Integer,
                              Optional ByVal Code As String = "-1")

        ' Freeze is released in Finally, so a failed load never leaves the form frozen.
        Try
            'Show form
            MyBase.Show()

            'Status Bar
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...",
                                             CType(20, BoMessageTime), CType(1, BoStatusBarMessageType))

            'Block Form
            Me.SBOForm.Freeze(True)

            'Variables
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' The integer is stored as a string, matching the String type mapped for U_ObjType.
            _ObjType = ObjType
            ' With the default "-1", the query matches only a row whose Code is "-1". When none
            ' exists, the data source comes back empty and a new record is started.
            _Code = Code
            ' Assigning _Application is what attaches the ItemEvent handler, so this form reacts
            ' to no item events until Show has run.
            _Application = SBOApplication

            'Load Data Source UDT
            LoadDataSourceComp()

            'Set Data
            SetDataSourceComp()

            'Clear Status Bar
            SBOApplication.StatusBar.SetText("", CType(20, BoMessageTime), CType(-1, BoStatusBarMessageType))

        Catch ex As Exception
            'Status Bar Menssage Error
            SBOApplication.StatusBar.SetText(ex.Message, CType(20, BoMessageTime), CType(2, BoStatusBarMessageType))
        Finally
            'Unblock Form
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Get Primary Key do Header
    ''' O formulário não usa matrix addtorow está sempre carregando
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Overloads Function GetConditionsComp() As Conditions
        'Variables
        Dim oConditions As New Conditions
        Dim oCondition As Condition

        'Code Check
        oCondition = oConditions.Add

        With oCondition
            .Alias = "Code"
            .Operation = BoConditionOperation.co_EQUAL
            .CondVal = _Code
        End With

        'Exit
        Return oConditions

    End Function

    ''' <summary>
    ''' Load Datasource Default From Table, Se não possui default carrega com campos bound
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDataSourceComp()
        ' Set the DBDataSource object
        If _DsComp Is Nothing Then _DsComp = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")

        ' Load de data whit data
        _DsComp.Query(GetConditionsComp)

        'Check if exist data
        If _DsComp.Size = 0 Then
            ' No stored row means add mode. A blank row is seeded with the parent's keys so the
            ' saved component stays linked to its parent document.
            _DsComp.InsertRecord(0)

            With _DsComp
                .SetValue("U_DocEntry", 0, _DocEntry)
                .SetValue("U_ObjType", 0, _ObjType)
            End With

            'Force RefreshDisplay Form Mode
            txt262.String = txt262.String

            ' The order number can be edited only while adding. Delete is hidden because nothing
            ' is stored yet to remove.
            txt262.Enabled = True
            btnDel.Visible = False
        Else
            'Force RefreshDisplay Form Mode
            txt260.String = txt260.String

            ' An existing record keeps its order number fixed and offers removal.
            txt262.Enabled = False
            btnDel.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Set Data Source
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDataSourceComp()

        ' Set Data Bind
        txt262.DataBind.SetBound(True, _DsComp.TableName, "U_nComp")
        ' Binding needs the DBDataSource already added, so this runs after LoadDataSourceComp.
        txt260.DataBind.SetBound(True, _DsComp.TableName, "U_xNome")
        txt261.DataBind.SetBound(True, _DsComp.TableName, "U_vComp")

    End Sub

    ''' <summary>
    ''' Mapeamento de Campos tabela de usuário
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFieldsMapComp() As List(Of CrudUserTable.FieldType)

        Return New List(Of CrudUserTable.FieldType) From {
            New CrudUserTable.FieldType("U_xNome", GetType(String), False),
            New CrudUserTable.FieldType("U_vComp", GetType(Double), False),
            New CrudUserTable.FieldType("U_nComp", GetType(Integer), True),
            New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Application
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Item Event Form
    ''' </summary>
    ''' <param name="FormUID"></param>
    ''' <param name="pVal"></param>
    ''' <remarks></remarks>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        'Check do Form
        If FormUID <> Me.SBOForm.UniqueID Then Exit Sub

        'Tratamentos Adicionais do Evento
        If pVal.BeforeAction Then
            Select Case pVal.EventType
                Case BoEventTypes.et_KEY_DOWN, BoEventTypes.et_COMBO_SELECT
                    ' Tab (character 9) only moves focus and leaves the caption alone. Any other
                    ' key or a combo selection switches the caption to "Atualizar", which marks
                    ' the record as changed.
                    If pVal.CharPressed = vbKeyTab Then
                    Else
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                Case BoEventTypes.et_FORM_UNLOAD
                    'Dispose FRM
                    DisposeFRM()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Dispose All Objects
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisposeFRM()
        ' Clearing _Application on unload detaches the ItemEvent handler from the application.
        _DsComp = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' Click btn OK/Atualizar
    ''' </summary>
    ''' <param name="FormUID"></param>
    ''' <param name="pVal"></param>
    ''' <param name="BubbleEvent"></param>
    ''' <remarks></remarks>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' The caption is the only unsaved-changes flag. "OK" means nothing was edited
                ' since opening or the last save, so the click just closes the form. These strings
                ' must match the ones set in the event handler and after saving.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    'Save
                    SaveComp()

                    'Refresh Display
                    txt260.Value = txt260.Value

                    'UI Status
                    txt262.Enabled = False
                    ' After the first save the record exists, so the UI switches to the same state
                    ' used when an existing record is loaded.
                    btnDel.Visible = True

                    'Att grid
                    _FrmCte.LoadGridComp(True)

                    'Change btnUP Status
                    btnUP.SBOButton.Caption = "OK"

                    'Set Msg Status Bar
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.",
                                                     CType(20, BoMessageTime), CType(3, BoStatusBarMessageType))
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, CType(20, BoMessageTime), True)
        End Try
    End Sub

    Private Sub SaveComp()
        Dim crmCrudComp As New CrudComp(_DsComp, GetFieldsMapComp, SBOCompany)
        crmCrudComp.Validate()
        ' If Validate throws, Save is skipped and the message reaches the status bar through the
        ' caller's Catch.
        crmCrudComp.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' 1 is returned for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim crmCrudComp As New CrudComp(_DsComp, GetFieldsMapComp, SBOCompany)
                    crmCrudComp.Remove()
                    'Set Msg Status Bar
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.",
                                                     CType(20, BoMessageTime), CType(3, BoStatusBarMessageType))

                    'Atualiza grid
                    _FrmCte.LoadGridComp(True)

                    'Fecha form
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, CType(20, BoMessageTime), True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
#End Region

End Class
End Namespace
