' Shows a SAP Business One form that edits one row of the user table @LORLEZA_CTE_IDDOCANTPAP,
' tied to a document by DocEntry, ObjType and issuer code and opened from an AGLCTeDAnt form. Show
' stores that context, then loads or starts the row in a DBDataSource, binds five fields to it and
' fills the type combo according to the CTe version. The update button saves through
' CrudIdDocAntPap, reloads the row by its Code and has the parent form reload its grid. Delete
' removes the row the same way and closes the form. The button caption holds the edit state:
' "Atualizar" after the user types or picks a combo value, "OK" after a save, when the next click
' closes.
Imports B1.Forms.Adapters
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface].CrudUserTable
Imports Norritec.CTe.Models

Namespace Forms
Public Class AGLCTeDAPap
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Parent form, kept so its grid can be reloaded after a save or delete.
    ''' </summary>
    Private _FrmDAnt As AGLCTeDAnt
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _CodeEmissor As String
    ''' <summary>
    ''' Code of the row being edited, used as the only query condition. When no row matches (for
    ''' example the default "-1"), a new row is started instead.
    ''' </summary>
    Private _Code As String
    Private _CTeVersion As enCTeVersion
#Region "CONSTRUCTORS"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The context fields must be set before loading, because the query condition and the new-row
    ''' defaults read them. Freeze hides redraws while binding and is always released in Finally.
    ''' ObjType arrives as Integer and is stored as String.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmDAnt As AGLCTeDAnt, DocEntry As Integer, ObjType As Integer, CodeEmissor As String, CTeVersion As enCTeVersion, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _FrmDAnt = FrmDAnt
            _DocEntry = DocEntry
            _ObjType = ObjType
            _CodeEmissor = CodeEmissor
            _Code = Code
            _CTeVersion = CTeVersion
            ' Assigning this WithEvents field starts ItemEvent handling for this instance.
            ' DisposeFRM clears it again.
            _Application = SBOApplication

            LoadDataSourceIdDocAntPap()
            SetDataSourceIdDocAntPap()
            AddValidValuesCombos()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a single condition, Code equal to _Code.
    ''' </summary>
    Private Function GetConditionsIdDocAntPap() As SAPbouiCOM.Conditions
        Dim oConditions As New SAPbouiCOM.Conditions
        Dim oCondition As SAPbouiCOM.Condition
        oCondition = oConditions.Add
        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code
        Return oConditions
    End Function

    Private _DsIdDocAntPap As SAPbouiCOM.DBDataSource
    Private Sub LoadDataSourceIdDocAntPap()
        ' The data source is added only on the first load, so reloads after a save reuse it.
        If _DsIdDocAntPap Is Nothing Then _DsIdDocAntPap = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDDOCANTPAP")
        _DsIdDocAntPap.Query(GetConditionsIdDocAntPap)
        ' An empty result means a new row. Row 0 is inserted with the link fields from Show, the
        ' key fields stay editable and delete is hidden. An existing row locks those fields and
        ' shows delete.
        If _DsIdDocAntPap.Size = 0 Then
            _DsIdDocAntPap.InsertRecord(0)
            _DsIdDocAntPap.SetValue("U_CodeEmissor", 0, _CodeEmissor)
            _DsIdDocAntPap.SetValue("U_DocEntry", 0, _DocEntry)
            _DsIdDocAntPap.SetValue("U_ObjType", 0, _ObjType)
            txt1.SBOComboBox.Active = True
            txt1.Enabled = True
            txt2.Enabled = True
            txt3.Enabled = True
            txt4.Enabled = True

            btnDel.Visible = False
        Else
            txt5.String = txt5.String
            txt1.Enabled = False
            txt2.Enabled = False
            txt3.Enabled = False
            txt4.Enabled = False

            btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSourceIdDocAntPap()
        ' Binds to the same column names as GetFieldsMapIdDocAntPap, and runs after the load so
        ' the table name is available.
        txt1.DataBind.SetBound(True, _DsIdDocAntPap.TableName, "U_tpDoc")
        txt2.DataBind.SetBound(True, _DsIdDocAntPap.TableName, "U_serie")
        txt3.DataBind.SetBound(True, _DsIdDocAntPap.TableName, "U_subser")
        txt4.DataBind.SetBound(True, _DsIdDocAntPap.TableName, "U_nDoc")
        txt5.DataBind.SetBound(True, _DsIdDocAntPap.TableName, "U_dEmi")
    End Sub

    ''' <summary>
    ''' Column map handed to CrudIdDocAntPap. U_dEmi is the only DateTime column and the only one
    ''' passed False.
    ''' </summary>
    Private Function GetFieldsMapIdDocAntPap() As List(Of FieldType)
        Dim ListaSaida As New List(Of FieldType)
        ListaSaida.Add(New FieldType("U_tpDoc", GetType(String), True))
        ListaSaida.Add(New FieldType("U_serie", GetType(String), True))
        ListaSaida.Add(New FieldType("U_subser", GetType(String), True))
        ListaSaida.Add(New FieldType("U_nDoc", GetType(String), True))
        ListaSaida.Add(New FieldType("U_dEmi", GetType(DateTime), False))

        ListaSaida.Add(New FieldType("U_CodeEmissor", GetType(String), True))
        ListaSaida.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        ListaSaida.Add(New FieldType("U_ObjType", GetType(String), True))

        Return ListaSaida
    End Function
#End Region

#Region "CHOOSE FROM LIST"

    Private Sub AddValidValuesCombos()
        AddValidValuesTpDoc()
    End Sub
    ''' <summary>
    ''' The code list depends on the version. Vs200 offers 00 to 12 plus 99, and any other version
    ''' offers 07 to 13. Codes 07 to 12 are shared.
    ''' </summary>
    Private Sub AddValidValuesTpDoc()
        If _CTeVersion = enCTeVersion.Vs200 Then
            txt1.SBOComboBox.ValidValues.Add("00", "CTRC")
            txt1.SBOComboBox.ValidValues.Add("01", "CTAC")
            txt1.SBOComboBox.ValidValues.Add("02", "ACT")
            txt1.SBOComboBox.ValidValues.Add("03", "NF Modelo 7")
            txt1.SBOComboBox.ValidValues.Add("04", "NF Modelo 27")
            txt1.SBOComboBox.ValidValues.Add("05", "Conhecimento Aéreo Nacional")
            txt1.SBOComboBox.ValidValues.Add("06", "CTMC")
            txt1.SBOComboBox.ValidValues.Add("07", "ATRE")
            txt1.SBOComboBox.ValidValues.Add("08", "DTA (Despacho Transito Aduaneiro)")
            txt1.SBOComboBox.ValidValues.Add("09", "Conhecimento Aéreo Internacional")
            txt1.SBOComboBox.ValidValues.Add("10", "Conhecimento (Carta de Porte Internacional)")
            txt1.SBOComboBox.ValidValues.Add("11", "Conhecimento Avulso")
            txt1.SBOComboBox.ValidValues.Add("12", "TIF (Transporte Internacional Ferroviário)")
            txt1.SBOComboBox.ValidValues.Add("99", "outros")
        Else
            txt1.SBOComboBox.ValidValues.Add("07", "ATRE")
            txt1.SBOComboBox.ValidValues.Add("08", "DTA (Despacho Transito Aduaneiro)")
            txt1.SBOComboBox.ValidValues.Add("09", "Conhecimento Aéreo Internacional")
            txt1.SBOComboBox.ValidValues.Add("10", "Conhecimento (Carta de Porte Internacional)")
            txt1.SBOComboBox.ValidValues.Add("11", "Conhecimento Avulso")
            txt1.SBOComboBox.ValidValues.Add("12", "TIF (Transporte Internacional Ferroviário)")
            txt1.SBOComboBox.ValidValues.Add("13", "BL (Bill of Lading) ")
        End If
    End Sub
#End Region

#Region "EVENTS"
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Only events for this form are handled. Before a key press or combo selection, any key except
    ''' Tab marks the form as edited. After unload, the data source and application references are
    ''' dropped.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If
            Else
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub
    Private Sub DisposeFRM()
        _DsIdDocAntPap = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' Runs after a successful click. In the unsaved state it saves, then reads Code back from row
    ''' 0 so the reload finds the saved row and switches the form into existing-row mode, with key
    ''' fields locked and delete visible.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else
                    SaveIdDocAntPap()
                    _Code = _DsIdDocAntPap.GetValue("Code", 0).Trim
                    LoadDataSourceIdDocAntPap()
                    _FrmDAnt.LoadGridIdDocAntPap()

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            ' A failure in Validate or Save leaves the caption as it was, so the user can correct
            ' the input and click again.
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub SaveIdDocAntPap()
        ' Validate runs before Save, so an exception from Validate stops the save.
        Dim crud As New CrudIdDocAntPap(_DsIdDocAntPap, GetFieldsMapIdDocAntPap, SBOCompany)
        crud.Validate()
        crud.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' MessageBox returns 1 for the first button, "Sim". Only then is the row removed, the parent
    ''' grid reloaded and the form closed.
    ''' </summary>
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim crud As New CrudIdDocAntPap(_DsIdDocAntPap, GetFieldsMapIdDocAntPap, SBOCompany)
                    crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmDAnt.LoadGridIdDocAntPap()
                    SBOForm.Close()
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

#End Region

End Class
End Namespace
