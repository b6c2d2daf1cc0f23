' Edits the single row of the user table @LORLEZA_CTE_INFMANU that belongs to a document given by
' DocEntry and ObjType, opened from an AGLCTeFrMAer form. Show stores the caller's context, looks
' the row up by Code, and either loads it or prepares a blank row stamped with DocEntry and
' ObjType. The combo txt3 is bound to U_cInfManu and filled with codes that depend on the CTe
' version. Saving and deleting go through CrudInfManu with one shared field map, and both ask the
' parent form to reload its grid. The update button also closes the form: its caption changes to
' "Atualizar" after an edit and back to "OK" after a save.
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface.CrudUserTable
Imports System.Runtime.InteropServices
Imports Norritec.CTe.Models

Namespace Forms
Public Class AGLCTeInfM

    Private _FrmCte As AGLCTeFrMAer
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _CTeVersion As enCTeVersion

    Private _DsInfManu As SAPbouiCOM.DBDataSource

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form is frozen while the data source is loaded and bound, and the Finally block
    ''' unfreezes it even when loading fails. If no row has Code equal to the given value, a new row
    ''' is prepared instead. ObjType arrives as an Integer and is stored as text.
    ''' </summary>
    Overloads Sub Show(ByRef FrmCte As AGLCTeFrMAer, ByVal DocEntry As Integer, ByVal ObjType As Integer, ByVal CTeVersion As enCTeVersion, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            _CTeVersion = CTeVersion

            ' Assigning the WithEvents field connects _Application_ItemEvent, and DisposeFRM
            ' clears it again when the form unloads.
            _Application = SBOApplication
            LoadDataSourceInfManu()
            SetDataSourceInfManu()
            AddValidValuesCombos()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "InfManu"
    ''' <summary>
    ''' Filters on Code alone. After a save, _Code is refreshed, so the next query finds the row
    ''' that was just written.
    ''' </summary>
    Private Function GetConditionsInfManu() As SAPbouiCOM.Conditions
        Dim Conditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions

        Dim Oc1 As SAPbouiCOM.Condition
        Oc1 = Conditions.Add()
        Oc1.Alias = "Code"
        Oc1.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        Oc1.CondVal = _Code

        Return Conditions
    End Function

    ''' <summary>
    ''' The DBDataSource is added to the form only once, and later calls query that same source
    ''' again. An empty result gets a blank record at index 0 with the link fields already set, so
    ''' Save has them, and the delete button is hidden because there is nothing to remove yet.
    ''' </summary>
    Private Sub LoadDataSourceInfManu()
        If _DsInfManu Is Nothing Then
            _DsInfManu = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFMANU")
        End If
        _DsInfManu.Query(GetConditionsInfManu)

        If _DsInfManu.Size = 0 Then
            _DsInfManu.InsertRecord(0)
            _DsInfManu.SetValue("U_DocEntry", 0, _DocEntry)
            _DsInfManu.SetValue("U_ObjType", 0, _ObjType)
            Me.btnDel.Visible = False
        Else
            Me.btnDel.Visible = True
        End If
        SBOForm.Update()
    End Sub

    Private Sub SetDataSourceInfManu()
        txt3.DataBind.SetBound(True, _DsInfManu.TableName, "U_cInfManu")
    End Sub

    ''' <summary>
    ''' Save and delete both use this map, so the two operations see the same columns and types.
    ''' </summary>
    Private Function GetFieldsMapInfManu() As List(Of FieldType)
        Dim Fields As New List(Of FieldType)

        Fields.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New FieldType("U_ObjType", GetType(String), True))
        Fields.Add(New FieldType("U_cInfManu", GetType(String), True))

        Return Fields
    End Function

    Private Sub AddValidValuesCombos()
        AddValidValuesCInfManu()
    End Sub

    ''' <summary>
    ''' Codes 10 to 15 are added only for versions other than v200, and 99 is always added last. For
    ''' example, v200 gets 10 entries (01 to 09 and 99), while other versions get 16.
    ''' </summary>
    Private Sub AddValidValuesCInfManu()
        txt3.SBOComboBox.ValidValues.Add("01", "Certificado do expedidor para embarque de animal vivo")
        txt3.SBOComboBox.ValidValues.Add("02", "Artigo perigoso conforme Declaração do Expedidor anexa")
        txt3.SBOComboBox.ValidValues.Add("03", "Somente em aeronave cargueira")
        txt3.SBOComboBox.ValidValues.Add("04", "Artigo perigoso")
        txt3.SBOComboBox.ValidValues.Add("05", "Artigo perigoso em quantidade isenta")
        txt3.SBOComboBox.ValidValues.Add("06", "Gelo seco para refrigeração (especificar no campo observações a quantidade)")
        txt3.SBOComboBox.ValidValues.Add("07", "Não restrito (especificar a Disposição Especial no campo observações)")
        txt3.SBOComboBox.ValidValues.Add("08", "Artigo perigoso em carga consolidada (especificar a quantidade no campo observações)")
        txt3.SBOComboBox.ValidValues.Add("09", "Autorização da autoridade governamental anexa (especificar no campo observações)")
        If _CTeVersion <> enCTeVersion.v200 Then
            txt3.SBOComboBox.ValidValues.Add("10", "Baterias de íons de lítio - Seção II da PI965 – CAO")
            txt3.SBOComboBox.ValidValues.Add("11", "Baterias de íons de lítio - Seção II da PI966")
            txt3.SBOComboBox.ValidValues.Add("12", "Baterias de íons de lítio - Seção II da PI967")
            txt3.SBOComboBox.ValidValues.Add("13", "Baterias de metal lítio - Seção II da PI968 — CAO")
            txt3.SBOComboBox.ValidValues.Add("14", "Baterias de metal lítio - Seção II da PI969")
            txt3.SBOComboBox.ValidValues.Add("15", "Baterias de metal lítio - Seção II da PI970")
        End If
        txt3.SBOComboBox.ValidValues.Add("99", "Outro (especificar no campo observações)")

    End Sub

#End Region

#Region "Conection - Event of Application"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Only before-action events for this form are handled. Key presses other than Tab, and combo
    ''' selections, mark the record as changed by setting the caption to "Atualizar", so the next
    ''' click saves instead of closing.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction = True Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsInfManu = Nothing
        _Application = Nothing
    End Sub

#End Region

#Region "InfManu Botões"
    ''' <summary>
    ''' If a save throws, the message goes to the status bar and the caption stays "Atualizar", so
    ''' the user can try again.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try

            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveInfManu()
                    ' Code is read back from row 0 after the save, then the data source is
                    ' reloaded by that Code. Later saves then update this row, and the delete
                    ' button becomes visible.
                    _Code = _DsInfManu.GetValue("Code", 0).Trim()

                    LoadDataSourceInfManu()
                    _FrmCte.LoadGridInfManu()
                    Me.btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save. Any exception it raises stops the save and reaches the btnUP
    ''' handler.
    ''' </summary>
    Private Sub SaveInfManu()
        Dim CAbstractCTe As CrudInfManu = New CrudInfManu(_DsInfManu, GetFieldsMapInfManu, SBOCompany)

        CAbstractCTe.Validate()
        CAbstractCTe.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim", so the row is removed only on
                ' that answer.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim CAbstractCTe As CrudInfManu = New CrudInfManu(_DsInfManu, GetFieldsMapInfManu, SBOCompany)
                    CAbstractCTe.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' The parent grid is reloaded before the form closes, so it no longer shows
                    ' the removed row.
                    _FrmCte.LoadGridInfManu()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Closes without saving, and the resulting unload event releases the data source and
    ''' application references.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If

    End Sub

End Class
End Namespace
