' Lets the user edit one record of the user table "@LORLEZA_CTE_MOTO", tied to a document by
' DocEntry and ObjType. Show stores the keys and loads the record, or inserts a blank row when
' none matches. It then binds the two edit fields and attaches a lookup that fills name and CPF.
' An application-wide item event handler, filtered to this form, tracks edits through the update
' button's caption. The button handlers then save, delete or close through CrudMoto, using the
' field map built here.
Imports System.Collections.Generic
Imports B1.Forms
Imports System.Windows.Forms
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeMoto
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As LORLEZAFrmCTe
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsMoto As SAPbouiCOM.DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Order matters here. LoadDataSourceMoto must run before SetDataSourceMoto, which reads
    ''' _DsMoto.TableName. ObjType arrives as Integer and is stored in a String field. With the
    ''' default Code of "-1", a row is loaded only if a record has that Code; otherwise a new blank
    ''' row is prepared.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTe, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while it is built, and the Finally block unfreezes it even if
            ' a step throws.
            Me.SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what connects _Application_ItemEvent, so until
            ' this line no events reach the handler.
            _Application = Me.SBOApplication

            'Cria os DataSources
            LoadDataSourceMoto()

            'Vincula os DataSource aos campos
            SetDataSourceMoto()


            'Configura as ChooseFromList
            AddChooseFromListEmp()

            ' Clears the "opening" message once setup succeeds.
            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a single-selection lookup for business object type "171" to txt2, keyed by the CPF
    ''' alias, so the field's text is searched against CPF.
    ''' </summary>
    Private Sub AddChooseFromListEmp()
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFL As SAPbouiCOM.ChooseFromList
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams

        oCFLs = Me.SBOForm.ChooseFromLists
        oCFLCreationParams = Me.SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)

        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "171"
        oCFLCreationParams.UniqueID = "CflEmp"
        oCFL = oCFLs.Add(oCFLCreationParams)
        txt2.SBOEditText.ChooseFromListUID = oCFLCreationParams.UniqueID
        txt2.SBOEditText.ChooseFromListAlias = "CPF"

    End Sub
    ''' <summary>
    ''' Builds a single condition, Code equal to the current _Code, so the query returns at most the
    ''' rows with that Code.
    ''' </summary>
    Private Function GetConditionsMoto() As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition
        Dim oCons = New SAPbouiCOM.Conditions
        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        Return oCons
    End Function
    ''' <summary>
    ''' Creates the data source only on the first call and re-queries it on every call, so btnUP can
    ''' reuse it after a save. The result sets the mode. With no row, a blank record is inserted,
    ''' CPF stays editable and delete is hidden. With a row, CPF is locked and delete is shown.
    ''' </summary>
    Private Sub LoadDataSourceMoto()
        If (_DsMoto Is Nothing) Then
            _DsMoto = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_MOTO")
        End If
        _DsMoto.Query(GetConditionsMoto)
        If _DsMoto.Size = 0 Then
            'Devido a ocorrencia o tamanho será igual a 0.
            'Desta forma adiciona uma nova linha no DbDataSource
            _DsMoto.InsertRecord(0)

            'Então atribui à nova linha os docEntry e ObjType como informações para a associação dos registros
            _DsMoto.SetValue("U_DocEntry", 0, _DocEntry)
            ' These two values link the new row to the calling document; they are not bound to any
            ' visible field.
            _DsMoto.SetValue("U_ObjType", 0, _ObjType)
            txt2.String = txt2.String
            txt2.Enabled = True
            btnDel.Visible = False
        Else
            txt1.String = txt1.String
            txt2.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binding with the table name ties the edit fields to row 0 of _DsMoto, so typed values and
    ''' values set in code both go through the data source.
    ''' </summary>
    Private Sub SetDataSourceMoto()
        txt1.DataBind.SetBound(True, _DsMoto.TableName, "U_xNome")
        txt2.DataBind.SetBound(True, _DsMoto.TableName, "U_CPF")
    End Sub

    ''' <summary>
    ''' Lists the columns CrudMoto reads from the data source, each with its type and a flag;
    ''' U_xNome is the only entry flagged False.
    ''' </summary>
    Private Function GetFieldsMapMoto() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)
        FieldsMap.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return FieldsMap

    End Function

#Region "Eventos"

    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' ItemEvent fires for every form in the application, so only events whose FormUID matches this
    ''' form are handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                ' Any key other than Tab, or a combo change, switches the button to "Atualizar",
                ' so its next click saves instead of closing.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Releasing _Application on unload stops this handler from receiving events
                    ' after the form is gone.
                    DisposeFRM()
                End If
            Else
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after the lookup closes. SelectedObjects is Nothing when the user cancels, and then
    ''' nothing changes.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            'Grab the values from the DataTable
            Dim SelectedObjects As SAPbouiCOM.IChooseFromListEvent
            Dim oCFL As SAPbouiCOM.ChooseFromList
            SelectedObjects = pVal
            oCFL = Me.SBOForm.ChooseFromLists.Item(SelectedObjects.ChooseFromListUID)

            If SelectedObjects.SelectedObjects IsNot Nothing Then
                Dim oDT As SAPbouiCOM.DataTable
                oDT = SelectedObjects.SelectedObjects

                Select Case SelectedObjects.ItemUID
                    Case "txt2"
                        Dim CPF As String = oDT.GetValue("CPF", 0)
                        Dim fName As String = oDT.GetValue("firstName", 0)
                        Dim lName As String = oDT.GetValue("lastName", 0)
                        ' The full name is cut to 60 characters; for example, a 35-character first
                        ' name plus a space plus a 30-character last name gives 66 characters, of
                        ' which the first 60 are kept.
                        Dim xNOME As String = Mid(String.Format("{0} {1}", fName, lName), 1, 60)
                        _DsMoto.SetValue("U_xNome", 0, xNOME)
                        _DsMoto.SetValue("U_CPF", 0, Helpers.StringHelper.RemoveSpecialChars(CPF, Nothing))
                        ' Setting values in code raises no key events, so the pending-change
                        ' caption is set here explicitly.
                        btnUP.SBOButton.Caption = "Atualizar"
                End Select

            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    Private Sub DisposeFRM()
        _DsMoto = Nothing
        _Application = Nothing
    End Sub
    ''' <summary>
    ''' The caption is the state: "OK" means nothing is pending and the click closes the form, while
    ''' any other caption saves.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            'Parece que este evento ocorre devido à clicks esparsos.
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    SaveMoto()
                    ' The saved row's Code is read back and the data source is reloaded by it,
                    ' which puts the form into existing-record mode with CPF locked and delete
                    ' visible.
                    _Code = _DsMoto.GetValue("Code", 0).Trim
                    LoadDataSourceMoto()

                    btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub
    ''' <summary>
    ''' Validate runs first, so if it throws, Save is skipped and the caller's Catch reports the
    ''' message.
    ''' </summary>
    Private Sub SaveMoto()
        With New CrudMoto(_DsMoto, GetFieldsMapMoto, SBOCompany)
            .Validate()
            .Save()
        End With
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            'Parece que este evento ocorre devido à clicks esparsos.
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim"; any other answer leaves the
                ' record untouched.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    With New CrudMoto(_DsMoto, GetFieldsMapMoto, SBOCompany)
                        .Remove()
                    End With
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    Me.SBOForm.Close()
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving, so edits that were not saved are discarded.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

#End Region

End Class
End Namespace
