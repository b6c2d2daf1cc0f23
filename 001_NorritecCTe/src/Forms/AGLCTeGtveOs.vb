' Edits one row of the user table @LORLEZA_CTE_INFGTVE that belongs to a parent document, with the
' calling AGLCTeOSFrFiEmSCA form passed in. Show stores the caller, the document key and the row
' Code, then queries the row, binds the controls and fills the combo. When no row matches, a blank
' row stamped with DocEntry and ObjType is started. The update button saves through CrudGtve,
' reloads by the saved Code and refreshes the caller's grid. Typing or a combo change sets the
' button caption to "Atualizar", and that caption decides whether the next click saves or closes.
Imports B1.Forms
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud.[Interface].CrudUserTable

Namespace Forms
Public Class AGLCTeGtveOs
    Inherits Adapters.FormAdapter

    Dim _FrmCte As AGLCTeOSFrFiEmSCA
    Dim _DocEntry As Integer
    Dim _ObjType As String
    Dim _Code As String
    Dim _DsGtve As SAPbouiCOM.DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With the default Code of "-1", the query looks for that Code, and when nothing matches the
    ''' form opens on a new blank row.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeOSFrFiEmSCA, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")

        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen during setup, and the Finally block unfreezes it even when a
            ' step throws.
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' ObjType arrives as Integer and is converted implicitly when stored in the String
            ' field.
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field connects _Application_ItemEvent, and DisposeFRM
            ' disconnects it on unload.
            _Application = SBOApplication
            ' Loading must come first, because SetDataSourceGtve reads _DsGtve.TableName, which
            ' would be Nothing on the first show.
            LoadDataSourceGtve()
            SetDataSourceGtve()
            AddValidValuesCombos()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

#Region "Carrega datasources"
    Private Function GetConditionsGtve() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition
        oCons = New SAPbouiCOM.Conditions

        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons
    End Function

    ''' <summary>
    ''' Also called after a save, so the form requeries by the new Code and switches to edit mode.
    ''' </summary>
    Private Sub LoadDataSourceGtve()
        ' The datasource is added only once per form, and later calls reuse it and just requery.
        If _DsGtve Is Nothing Then
            _DsGtve = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFGTVE")
        End If

        _DsGtve.Query(GetConditionsGtve)

        ' An empty result means new mode, with type and value editable and delete hidden. A found
        ' row locks those two fields and shows delete.
        If _DsGtve.Size = 0 Then
            _DsGtve.InsertRecord(0)

            _DsGtve.SetValue("U_DocEntry", 0, _DocEntry)
            _DsGtve.SetValue("U_ObjType", 0, _ObjType)

            txtTpCom.SBOComboBox.Active = True
            txtTpCom.Enabled = True

            txtVCom.Enabled = True
            btnDel.Visible = False

        Else
            txtxComp.String = txtxComp.String
            txtTpCom.Enabled = False
            txtVCom.Enabled = False
            btnDel.Visible = True

        End If
    End Sub
    Private Sub SetDataSourceGtve()
        txtChGtve.DataBind.SetBound(True, _DsGtve.TableName, "U_chave")
        txtTpCom.DataBind.SetBound(True, _DsGtve.TableName, "U_tpComp")
        txtVCom.DataBind.SetBound(True, _DsGtve.TableName, "U_vComp")
        txtxComp.DataBind.SetBound(True, _DsGtve.TableName, "U_xComp")
    End Sub
#End Region

#Region "Grava dados"
    ''' <summary>
    ''' Gives CrudGtve each column name with the .NET type it is handled as, together with the
    ''' datasource.
    ''' </summary>
    Private Function GetFieldsMapGtve() As List(Of FieldType)
        Dim FieldsMap As New List(Of FieldType)

        FieldsMap.Add(New FieldType("U_chave", GetType(String), True))
        FieldsMap.Add(New FieldType("U_tpComp", GetType(String), False))
        FieldsMap.Add(New FieldType("U_vComp", GetType(Double), False))
        FieldsMap.Add(New FieldType("U_xComp", GetType(String), True))
        FieldsMap.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap

    End Function
#End Region

#Region "Combos"
    Private Sub AddValidValuesCombos()
        AddValidValuesCompGtve()
    End Sub

    ''' <summary>
    ''' The stored U_tpComp value is the key from "1" to "6", not the description.
    ''' </summary>
    Private Sub AddValidValuesCompGtve()
        txtTpCom.SBOComboBox.ValidValues.Add("1", "Custodia")
        txtTpCom.SBOComboBox.ValidValues.Add("2", "Embarque")
        txtTpCom.SBOComboBox.ValidValues.Add("3", "Tempo de espera")
        txtTpCom.SBOComboBox.ValidValues.Add("4", "Malote")
        txtTpCom.SBOComboBox.ValidValues.Add("5", "Ad Valorem")
        txtTpCom.SBOComboBox.ValidValues.Add("6", "Outros")
    End Sub
#End Region

#Region "Eventos do Application"
    Dim WithEvents _Application As SAPbouiCOM.Application


    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab is excluded so that moving between fields does not mark the form as
                    ' changed.
                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Dropping _Application on unload stops item events from reaching this closed form.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsGtve = Nothing
        _Application = Nothing
    End Sub
#End Region

#Region "Botões"
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' A caption of "OK" means nothing has changed since load or the last save, so the
                ' click only closes the form.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveGtve()
                    ' The Code in row 0 after saving becomes the key for the reload, so a newly
                    ' created row reopens as an existing one.
                    _Code = _DsGtve.GetValue("Code", 0).Trim
                    LoadDataSourceGtve()
                    _FrmCte.LoadGridInfGtve()

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub SaveGtve()
        Dim oCrud As CRUD.CrudGtve = New CRUD.CrudGtve(_DsGtve, GetFieldsMapGtve, Me.SBOCompany)
        ' If Validate or Save throws, the catch shows the message and skips the reload, the grid
        ' refresh and the caption reset.
        oCrud.Validate()
        oCrud.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then Me.SBOForm.Close()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim oCrud As CRUD.CrudGtve = New CRUD.CrudGtve(_DsGtve, GetFieldsMapGtve, Me.SBOCompany)
                    oCrud.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    ' The caller's grid is refreshed before this form closes, so it no longer
                    ' lists the removed row.
                    _FrmCte.LoadGridInfGtve()

                    Me.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub


#End Region

End Class
End Namespace
