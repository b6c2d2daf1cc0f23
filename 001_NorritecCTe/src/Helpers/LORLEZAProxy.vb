' Edits one proxy-settings record, with the fixed code "00000001", in the user table
' "@LORLEZA_PROXY" through an SAP Business One form. Show loads that record into a DBDataSource
' and binds three text boxes to it. Typing sets the update button's caption to "Atualizar". A
' click then encrypts the password, saves the record through CrudProxy with the field map, calls
' B1Controller.SetProxy and reloads the record. Afterwards the caption reads "OK", and the next
' click closes the form. The remove button deletes the record after confirmation, and unloading
' the form releases the references and disposes the adapter.
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Helpers
Partial Public Class LORLEZAProxy
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set in Show; it receives item events for every form, so the handler filters by this form's
    ''' UniqueID.
    ''' </summary>
    Private WithEvents _SBOApp As SAPbouiCOM.Application
    ''' <summary>
    ''' Created on the first load and then re-queried on each reload after a save.
    ''' </summary>
    Private _Ds As SAPbouiCOM.DBDataSource

    Public Shadows Sub Show()
        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Redraw stays frozen while loading, and Finally unfreezes the form even when loading
            ' throws.
            MyBase.SBOForm.Freeze(True)
            _SBOApp = SBOApplication
            ' LoadDataSource must come first, because SetDataSource binds to _Ds.TableName.
            Me.LoadDataSource()
            SetDataSource()
            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    Private Function GetConditions() As SAPbouiCOM.Conditions
        ' Query by code
        Dim Conditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim line As SAPbouiCOM.Condition

        line = Conditions.Add
        line.Alias = "Code"
        line.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        line.CondVal = "00000001"
        GetConditions = Conditions
    End Function

    Private Sub LoadDataSource()
        If _Ds Is Nothing Then
            _Ds = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_PROXY")
        End If

        _Ds.Query(GetConditions)
        txt1.String = txt1.String

        ' Size 0 means no stored record, so an empty row is inserted for the bindings and Save to
        ' write into, and Remove is hidden because there is nothing to delete.
        If _Ds.Size = 0 Then
            _Ds.InsertRecord(0)
            btnRemover.Visible = False
        Else
            btnRemover.Visible = True
        End If
    End Sub

    Private Sub SetDataSource()
        ' The password box txt2 is not bound; Save encrypts its text and writes it directly, so
        ' the stored value never appears in the form.
        txt1.DataBind.SetBound(True, _Ds.TableName, "U_ServerNameOrIP")
        txt3.DataBind.SetBound(True, _Ds.TableName, "U_Port")
        txt4.DataBind.SetBound(True, _Ds.TableName, "U_User")
    End Sub

    Private Function GetFieldsMap() As List(Of CrudUserTable.FieldType)
        Dim _Result As New List(Of CrudUserTable.FieldType)
        ' Only the server name gets True as the third argument, and the port is typed Integer
        ' while the others are String.
        _Result.Add(New CrudUserTable.FieldType("U_ServerNameOrIP", GetType(String), True))
        _Result.Add(New CrudUserTable.FieldType("U_Password", GetType(String), False))
        _Result.Add(New CrudUserTable.FieldType("U_Port", GetType(Integer), False))
        _Result.Add(New CrudUserTable.FieldType("U_User", GetType(String), False))
        Return _Result
    End Function

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _SBOApp.ItemEvent
        Try
            If FormUID = MyBase.SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    ' Any key except Tab, or a combo selection, counts as an edit, so the next
                    ' click saves instead of closing.
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN OrElse pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                        If pVal.CharPressed <> vbKeyTab Then
                            Me.btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                        DisposeFRM()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DisposeFRM()
        _Ds = Nothing
        _SBOApp = Nothing
        MyBase.Dispose()
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                ' After a save the caption is "OK", so a click with no edits since then just
                ' closes the form.
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Return

                End If
                ' If Save throws, Catch shows the message and the caption stays "Atualizar", so
                ' the user can retry.
                Save()

                ' Re-querying shows the saved row and makes Remove visible when a record now
                ' exists.
                LoadDataSource()

                Me.btnUP.SBOButton.Caption = "OK"
                Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub Save()

        Dim pass As String = Me.txt2.String

        ' An empty password is replaced by "#NULO#" so that a value is always encrypted and
        ' stored.
        If Not String.IsNullOrEmpty(pass) Then

        Else
            pass = "#NULO#"
        End If

        pass = New PasswordHelper(PasswordHelper.enKeyType.PassBD).Crypt(pass)

        _Ds.SetValue("U_Password", 0, pass)
        ' Clears the plain-text password from the form once it is written to the data source.
        Me.txt2.Value = ""

        Dim crud As New Norritec.CTe.Entities.CRUD.CrudProxy(_Ds, GetFieldsMap, Me.SBOCompany)
        ' Validate runs before Save, so a failure there writes nothing.
        crud.Validate()
        crud.Save()
        Controllers.B1Controller.SetProxy()
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub
    Private Sub btnRemover_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnRemover.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim".
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim crud As New Norritec.CTe.Entities.CRUD.CrudProxy(_Ds, GetFieldsMap, Me.SBOCompany)
                    crud.Remove()
                    ' Stops using the removed proxy at once.
                    Controllers.B1Controller.SetProxy()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    Me.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
End Class
End Namespace
