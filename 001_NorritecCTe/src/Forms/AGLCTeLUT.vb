' Implements a SAP Business One form that edits a single record of a user table, selected by Code
' and tied to the codes passed in as CodeUT and CodeUC. Show stores the caller form and the codes,
' loads the record into a DB data source, and binds the text box to its U_nLacre column. The
' update button switches between saving ("Atualizar") and closing ("OK"). Editing keys put it back
' to saving. Save and delete both go through CrudLacUnidTransp using the field map, then make the
' caller form reload its grid.
Imports SAPbouiCOM
Imports B1.Forms
Imports SAPbobsCOM

Namespace Forms
Partial Public Class AGLCTeLUT
    Inherits B1.Forms.Adapters.FormAdapter


#Region " Sobrescrever métodos do formulário "

#Region " Variaveis "

    Private _FrmUTC As Object
    Private _Code As String
    Private _CodeUT As String
    Private _CodeUC As String

#End Region

#Region " Construtor "

    Public Sub New()
        ' Chamada obrigatória do construtor.
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Inicializar form "

    ''' <summary>
    ''' Code selects the record to edit. When the query finds no row, a new row is prepared with
    ''' CodeUT and CodeUC preset. FrmUTC is called late-bound later on, so it must expose
    ''' LoadGridLacUnidTransp.
    ''' </summary>
    Public Sub Show(ByRef FrmUTC As Object, _
                    ByVal CodeUT As String, _
                    ByVal CodeUC As String, _
                    Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while data loads. The Finally block unfreezes it even when
            ' loading throws.
            SBOForm.Freeze(True)

            _CodeUT = CodeUT
            _CodeUC = CodeUC
            _Code = Code
            _FrmUTC = FrmUTC
            ' Assigning to the WithEvents field hooks _Application_ItemEvent, so the form starts
            ' receiving application-wide item events from this point.
            _Application = SBOApplication

            ' Loading must run before binding, because SetDataSourceLacUnidTransp reads the table
            ' name from the data source created here.
            LoadDataSourceLacUnidTransp()
            SetDataSourceLacUnidTransp()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#End Region

#Region " ConditionsLacUnidTransp "
    Private Function GetConditionsLacUnidTransp() As SAPbouiCOM.Conditions
        Dim conds As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions()

        Dim cond As SAPbouiCOM.Condition

        cond = conds.Add()
        cond.Alias = "Code"
        cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        cond.CondVal = _Code

        Return conds
    End Function

#End Region

#Region " LoadDataSourceLacUnidTransp "
    Private _DsLacUnidTransp As SAPbouiCOM.DBDataSource

    Private Sub LoadDataSourceLacUnidTransp()
        ' The data source is added to the form only once and is reused if the load runs again.
        If _DsLacUnidTransp Is Nothing Then
            _DsLacUnidTransp = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LACUNIDTRAN")
        End If

        _DsLacUnidTransp.Query(GetConditionsLacUnidTransp())

        ' An empty result means a new record. A blank row at index 0 gets the two parent codes, so
        ' a later save stores the seal number linked to them.
        If _DsLacUnidTransp.Size = 0 Then
            _DsLacUnidTransp.InsertRecord(0)
            _DsLacUnidTransp.SetValue("U_CodeUT", 0, Me._CodeUT)
            _DsLacUnidTransp.SetValue("U_CodeUC", 0, Me._CodeUC)
        End If
    End Sub
#End Region

#Region " SetDataSourceLacUnidTransp "
    Private Sub SetDataSourceLacUnidTransp()
        txt1.DataBind.SetBound(True, _DsLacUnidTransp.TableName, "U_nLacre")
    End Sub
#End Region

#Region " Fields Map "

    ''' <summary>
    ''' Shared so that the save and delete paths build the same column list for CrudLacUnidTransp.
    ''' All three columns are strings.
    ''' </summary>
    Public Shared Function GetFieldsMapLacUnidTransp() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim listFields As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nLacre", GetType(String), True))
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeUT", GetType(String), True))
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeUC", GetType(String), True))

        Return listFields

    End Function

#End Region

#Region " ItemEvent "
    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, _
                                       ByRef pVal As SAPbouiCOM.ItemEvent, _
                                       ByRef BubbleEvent As Boolean) _
    Handles _Application.ItemEvent

        ' The handler sees events for every open form, so it filters on this form's UniqueID.
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                Select Case pVal.EventType
                    Case SAPbouiCOM.BoEventTypes.et_KEY_DOWN, SAPbouiCOM.BoEventTypes.et_COMBO_SELECT
                        ' Any key except Tab, or any combo change, marks the record as edited
                        ' again, so the next click saves instead of closing.
                        If pVal.CharPressed <> vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If

                    Case SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD
                        DisposeFRM()
                End Select
            End If
        End If
    End Sub

#End Region

#Region " Métodos "

    Private Sub DisposeFRM()
        _DsLacUnidTransp = Nothing
        ' Setting the WithEvents field to Nothing detaches the handler, so the unloaded form stops
        ' receiving application events.
        _Application = Nothing
    End Sub

#End Region

#End Region

#Region " Método ok "
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' Only the after-action click, once the button press has succeeded, does any work.
            If Not pVal.ActionSuccess Then
                Exit Sub
            End If

            If Me.btnUP.SBOButton.Caption = "OK" Then
                Me.btnUP.SBOForm.Close()
            Else
                ' If validation or saving throws, the caption stays "Atualizar" and the caller
                ' grid is not reloaded. The error goes to the status bar.
                SaveLacUnidTransp()
                _FrmUTC.LoadGridLacUnidTransp()
                Me.btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                Exit Sub
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub SaveLacUnidTransp()
        ' Validate runs before Save, so an invalid record raises an exception and nothing is
        ' written.
        Dim CrudLacUnidTransp As New Entities.Crud.CrudLacUnidTransp(_DsLacUnidTransp, GetFieldsMapLacUnidTransp(), SBOCompany)
        CrudLacUnidTransp.Validate()
        CrudLacUnidTransp.Save()
    End Sub

#End Region

#Region " Método cancelar "
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, _
                                   ByRef pVal As SAPbouiCOM.ItemEvent, _
                                   ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
#End Region

#Region " Método remover "
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If Not pVal.ActionSuccess Then
                Exit Sub
            End If

            ' Button 2 ("Não") is the default. The result 1 means "Sim" was chosen, and any other
            ' result leaves the record unchanged.
            Dim Ret As Integer = SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não")
            If Ret = 1 Then
                ' Removal acts on the record currently held in the data source, which is the one
                ' loaded by Show.
                Dim CrudLacUnidTransp As New Entities.Crud.CrudLacUnidTransp(_DsLacUnidTransp, GetFieldsMapLacUnidTransp(), SBOCompany)
                CrudLacUnidTransp.Remove()
                SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                _FrmUTC.LoadGridLacUnidTransp()
                SBOForm.Close()
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub
#End Region

End Class
End Namespace
