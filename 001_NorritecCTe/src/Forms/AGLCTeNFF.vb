' Edits one row of the user table "@LORLEZA_CTE_INFNFF" linked to a document, opened from an
' AGLCTeFrFinEmi form. Show stores the keys, queries the row by Code and binds five text fields to
' it, inserting a blank row when nothing matches. The update button's caption holds the edit
' state: typing sets it to "Atualizar", and a click then saves, reloads, refreshes the caller's
' grid and sets it back to "OK", while a click on "OK" closes the form. Delete asks for
' confirmation, removes the row and closes. The data source and _Application are shared by every
' handler and released on unload.
Imports System.Xml
Imports System.Xml.Serialization
Imports Norritec.CTe.Entities.CRUD
Imports Norritec.CTe.Entities.Crud.Interface
Imports System.Security.Cryptography

Namespace Forms
Public Class AGLCTeNFF

    Private _FrmCte As AGLCTeFrFinEmi
    Private _DocEntry As Int32
    Private _ObjType As String
    Private _Code As String

    ''' <summary>
    ''' The query runs with Code as given, so with the default "-1" and no row of that Code the form
    ''' starts on a new row that carries DocEntry and ObjType.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, ByVal DocEntry As Int32, ByVal ObjType As Int32, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops redraws while data loads; the Finally unfreezes even when loading
            ' throws.
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = CStr(ObjType)
            _Code = Code

            ' Setting this WithEvents field attaches _Application_ItemEvent, so no edit or unload
            ' events are handled before this point.
            _Application = SBOApplication
            LoadDataSourceInfNFF()
            SetDataSourceInfNFF()

            SBOApplication.StatusBar.SetText(String.Empty, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Área de DataSource Vinculados"
    Private _DsInfNFF As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' A single equality condition on Code, so the query returns only rows whose Code equals _Code.
    ''' </summary>
    Private Function GetConditionsInfNFF() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim oCondition As SAPbouiCOM.Condition
        oCondition = oConditions.Add()
        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code
        Return oConditions
    End Function

    Private Sub LoadDataSourceInfNFF()
        ' The guard lets reloads after a save reuse the same data source instead of adding another
        ' one.
        If _DsInfNFF Is Nothing Then _DsInfNFF = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFNFF")
        _DsInfNFF.Query(GetConditionsInfNFF)

        ' An empty result yields one new row at index 0; the two link fields are the only values
        ' the code fills in, and the rest come from the bound text fields.
        If _DsInfNFF.Size = 0 Then
            _DsInfNFF.InsertRecord(0)
            _DsInfNFF.SetValue("U_DocEntry", 0, CStr(_DocEntry))
            _DsInfNFF.SetValue("U_ObjType", 0, _ObjType)
        End If


    End Sub

    Private Sub SetDataSourceInfNFF()
        ' Binding runs after the load, so the fields show row 0 of the queried or inserted data.
        txt1.DataBind.SetBound(True, _DsInfNFF.TableName, "U_CNPJPAA")
        txt2.DataBind.SetBound(True, _DsInfNFF.TableName, "U_xSolic")
        txt3.DataBind.SetBound(True, _DsInfNFF.TableName, "U_SignatureValue")
        txt4.DataBind.SetBound(True, _DsInfNFF.TableName, "U_Modulus")
        txt5.DataBind.SetBound(True, _DsInfNFF.TableName, "U_Exponent")

    End Sub

    ''' <summary>
    ''' Map handed to CrudInfNFF for validation, saving and removal; the third argument is True only
    ''' for the two link fields set in LoadDataSourceInfNFF.
    ''' </summary>
    Private Function GetFieldsMapInfNFF() As List(Of CrudUserTable.FieldType)
        Dim fields As New List(Of CrudUserTable.FieldType)()

        fields.Add(New CrudUserTable.FieldType("U_CNPJPAA", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_xSolic", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_SignatureValue", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_Modulus", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_Exponent", GetType(String), False))
        fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Int32), True))
        fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fields
    End Function

#End Region

#Region "Área de Codigo Adicional"
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' The handler receives events from every form, so events for other forms are dropped first. A
    ''' key press other than Tab, or a combo selection, marks the row as changed by setting the
    ''' caption to "Atualizar".
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID <> SBOForm.UniqueID Then Exit Sub
        If pVal.BeforeAction Then
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                If pVal.CharPressed = vbKeyTab Then
                    Exit Sub
                End If
                btnUP.SBOButton.Caption = "Atualizar"
            ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                DisposeFRM()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clearing _Application detaches the event handler once the form unloads.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsInfNFF = Nothing
        _Application = Nothing
    End Sub
#End Region

#Region "Área Botões Adicionar , Remover e Cancelar"
    ''' <summary>
    ''' Any caption other than "OK" means there are unsaved edits. After saving, the row is
    ''' re-queried by _Code and rebound before the caller's grid is refreshed. An exception at any
    ''' step skips the rest, so the caption stays "Atualizar".
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If Not pVal.ActionSuccess Then Exit Sub
            If Not btnUP.SBOButton.Caption = "OK" Then
                SaveInfNFF()
                SBOForm.Freeze(True)
                LoadDataSourceInfNFF()
                SetDataSourceInfNFF()
                SBOForm.Freeze(False)
                btnDel.Visible = True
                _FrmCte.LoadGridInfNFF()
                btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            Else
                btnUP.SBOForm.Close()
            End If

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save, so a validation exception stops the write and reaches the
    ''' caller's Catch.
    ''' </summary>
    Private Sub SaveInfNFF()
        Dim Crud As New CrudInfNFF(_DsInfNFF, GetFieldsMapInfNFF(), SBOCompany)
        Crud.Validate()
        Crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If Not pVal.ActionSuccess Then
                Exit Sub
            End If
            ' MessageBox returns 1 for the first button, "Sim", and any other answer cancels the
            ' deletion.
            If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") <> 1 Then
                Exit Sub
            End If

            Dim Crud As New CrudInfNFF(_DsInfNFF, GetFieldsMapInfNFF(), SBOCompany)
            Crud.Remove()
            SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium,
                                             SAPbouiCOM.BoStatusBarMessageType.smt_Success)

            _FrmCte.LoadGridInfNFF()
            SBOForm.Close()
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving, so unsaved edits are dropped.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent,
                                   ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If Not pVal.ActionSuccess Then
            Exit Sub
        End If
        SBOForm.Close()
    End Sub
#End Region

End Class
End Namespace
