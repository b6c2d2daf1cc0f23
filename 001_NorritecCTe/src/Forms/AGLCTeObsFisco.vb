' Edits one fiscal observation row linked to a document, opened from an AGLCTeFrObsCCe form. Show
' stores the parent form, document entry, object type and row code, then queries the user table by
' that code and binds the two text fields to it. If no row matches, a new record is prepared;
' otherwise the existing row is edited and deletion is offered. The update button saves when its
' caption reads "Atualizar" and closes when it reads "OK", and both save and delete refresh the
' parent's grid.
Imports SAPbouiCOM
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeObsFisco
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As AGLCTeFrObsCCe
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String

    Private _DsObsFisco As DBDataSource

    Private WithEvents _Application As SAPbouiCOM.Application


#Region "Form Loading"

    Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must run once after construction, because every later handler reads the fields it sets.
    ''' ObjType arrives as an integer and is stored as its string form. The Finally block unfreezes
    ''' the form even when loading throws.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrObsCCe, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")

        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)


            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what subscribes this form to application-wide item
            ' events.
            _Application = Me.SBOApplication

            LoadDataSourceObsFisco()
            SetDataSourceObsFisco()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

#End Region


#Region "Metodos de Acesso a Dados"

    Private Function GetConditionsObsFisco() As Conditions
        Dim conditions As New ConditionsClass

        '-- Codigo
        With conditions.Add()
            .Alias = "Code"
            .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            .CondVal = _Code
        End With

        Return conditions
    End Function

    Private Sub LoadDataSourceObsFisco()
        ' The data source is added only on the first load, so later calls just re-run the query.
        If _DsObsFisco Is Nothing Then
            _DsObsFisco = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_OBSFISCO")
        End If

        _DsObsFisco.Query(GetConditionsObsFisco)

        ' An empty result means a new observation: a blank row is inserted at position 0 and
        ' stamped with the document entry and object type, which links the saved row to its
        ' document.
        If _DsObsFisco.Size = 0 Then
            _DsObsFisco.InsertRecord(0)
            _DsObsFisco.SetValue("U_DocEntry", 0, _DocEntry)
            _DsObsFisco.SetValue("U_ObjType", 0, _ObjType)

            txt1.String = txt1.String  'Assume ultimo digitado
            txt1.Enabled = True

            btnDel.Visible = False
        Else
            txt2.String = txt2.String 'Assume ultimo digitado
            ' An existing row keeps its field key locked, so only the text can change.
            txt1.Enabled = False

            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceObsFisco()

        txt1.DataBind.SetBound(True, _DsObsFisco.TableName, "U_xCampo")
        txt2.DataBind.SetBound(True, _DsObsFisco.TableName, "U_xTexto")

    End Sub

    ''' <summary>
    ''' Column types handed to CrudObsFisco; the field, document entry and object type entries pass
    ''' True as the third argument, and the text entry does not.
    ''' </summary>
    Private Function GetFieldsMapObsFisco() As List(Of CrudUserTable.FieldType)
        Dim fieldMaps As New List(Of CrudUserTable.FieldType)
        fieldMaps.Add(New CrudUserTable.FieldType("U_xCampo", GetType(String), True))
        fieldMaps.Add(New CrudUserTable.FieldType("U_xTexto", GetType(String)))
        fieldMaps.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fieldMaps.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fieldMaps
    End Function

#End Region

#Region "Form Events"
    ''' <summary>
    ''' The application raises events for all forms, so events from other forms are ignored. Before
    ''' any key press other than Tab, or a combo selection, the caption becomes "Atualizar", so the
    ''' next click saves instead of closing.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID <> SBOForm.UniqueID Then
            Exit Sub
        ElseIf pVal.BeforeAction Then
            If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                If pVal.CharPressed = vbKeyTab Then Exit Sub
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
            DisposeFRM()
        End If
    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the event handler, so the closed form stops receiving events.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsObsFisco = Nothing
        _Application = Nothing
    End Sub


    ''' <summary>
    ''' If Validate or Save throws, the caption stays unchanged and the next click tries to save
    ''' again. A successful save switches the form into the existing-row state.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Exit Sub
                End If

                SaveObsFisco()

                btnUP.SBOButton.Caption = "OK"
                Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                txt2.String = txt2.String 'Assume ultimo digitado
                txt1.Enabled = False
                btnDel.Visible = True

                _FrmCte.LoadGridObsFisco()
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub SaveObsFisco()
        Dim crud As New CrudObsFisco(_DsObsFisco, GetFieldsMapObsFisco, Me.SBOCompany)
        crud.Validate()
        crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' Only the first button ("Sim") returns 1. Any other answer stops the deletion.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") <> 1 Then
                    Exit Sub
                End If

                Call New CrudObsFisco(_DsObsFisco, GetFieldsMapObsFisco, Me.SBOCompany).Remove()
                Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                ' The parent grid is reloaded before this form closes, so the removed row
                ' disappears from the list.
                _FrmCte.LoadGridObsFisco()
                SBOForm.Close()
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
#End Region


End Class
End Namespace
