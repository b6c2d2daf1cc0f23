' Edits a single row of the user table @LORLEZA_CTE_SEG, tied to a document through its DocEntry
' and ObjType, inside an SAP Business One form. Show must be called first: it stores the keys,
' hooks application item events, queries the row by Code and binds five inputs to it. With no
' matching row, a blank row is inserted and the form works in create mode. The update button
' toggles between two states: typing or a combo selection relabels it "Atualizar", and a click
' then saves through CrudSeg, reloads and relabels it "OK", so the next click closes the form.
Imports B1.Forms

Namespace Forms
Partial Public Class AGLCTeSeg
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As LORLEZAFrmCTe

    ''' <summary>
    ''' Written into the new row's U_DocEntry when no record is found, linking the row to its
    ''' document.
    ''' </summary>
    Private _DocEntry As Integer

    Private _ObjType As String

    ''' <summary>
    ''' Key used to query the table, so it decides whether the form creates or edits a row; it is
    ''' replaced by the saved row's Code after each save.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Created once per form instance and then reused, so reloading after a save queries again
    ''' instead of adding a second data source.
    ''' </summary>
    Private _DsSeg As SAPbouiCOM.DBDataSource


    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' ObjType arrives as an Integer and is stored in a String field. When Code is omitted, "-1"
    ''' becomes the query filter.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As LORLEZAFrmCTe, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional ByVal Code As String = "-1")

        Try

            'Chamada para a Show para exibir o formulário
            MyBase.Show()

            ' Shown before the work starts and cleared at the end of the Try block. On an
            ' exception, the error text replaces it instead.
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            'Congela o formulário
            SBOForm.Freeze(True)

            'Atribui valores as variaveis
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field is what connects _Application_ItemEvent, so events
            ' are only handled after Show has run.
            _Application = SBOApplication

            LoadDataSourceSeg()

            SetDataSourceSeg()

            AddValidValuesCombos()

            'Mensagem de Finalizado - Caso erro não exibirá a mensagem
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally

            'Libera o formulário
            SBOForm.Freeze(False)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a single equality filter on Code; LoadDataSourceSeg passes it to the data source
    ''' query.
    ''' </summary>
    Private Function GetConditionsSeg() As SAPbouiCOM.Conditions

        Dim oConditions As New SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oCond = oConditions.Add()
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code

        Return oConditions

    End Function

    Private Sub LoadDataSourceSeg()

        'Adiciona o DataSource
        If _DsSeg Is Nothing Then _DsSeg = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_SEG")

        'Carrega dados
        _DsSeg.Query(GetConditionsSeg)

        ' No row for this Code means create mode. A blank row is inserted with the document keys,
        ' the combo and txt3 stay editable, and delete is hidden because there is nothing to
        ' remove.
        If _DsSeg.Size = 0 Then
            _DsSeg.InsertRecord(0)
            _DsSeg.SetValue("U_DocEntry", 0, _DocEntry)
            _DsSeg.SetValue("U_ObjType", 0, _ObjType)
            Me.txt1.SBOComboBox.Active = True
            Me.txt1.Enabled = True
            Me.txt3.Enabled = True
            Me.btnDel.Visible = False

        Else
            Me.txt2.String = Me.txt2.String
            ' For an existing row, the fields bound to U_respSeg and U_nApol are locked, and
            ' deleting becomes available.
            Me.txt1.Enabled = False
            Me.txt3.Enabled = False
            Me.btnDel.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Requires LoadDataSourceSeg to have created _DsSeg, otherwise TableName fails on Nothing.
    ''' </summary>
    Private Sub SetDataSourceSeg()

        Dim tableName As String = _DsSeg.TableName

        txt1.DataBind.SetBound(True, tableName, "U_respSeg") 'Editavel
        txt2.DataBind.SetBound(True, tableName, "U_xSeg") 'Editavel
        txt3.DataBind.SetBound(True, tableName, "U_nApol") 'Editavel
        txt4.DataBind.SetBound(True, tableName, "U_nAver") 'Editavel
        txt5.DataBind.SetBound(True, tableName, "U_vCarga") 'Editavel

    End Sub

    ''' <summary>
    ''' Describes the columns CrudSeg reads from the data source, with their .NET types. The third
    ''' argument is True for U_respSeg, U_nApol, U_DocEntry and U_ObjType and False for the rest.
    ''' </summary>
    Private Function GetFieldsMapSeg() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim fields As List(Of Entities.Crud.Interface.CrudUserTable.FieldType) = New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_respSeg", GetType(String), True))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xSeg", GetType(String), False))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nApol", GetType(String), True))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nAver", GetType(String), False))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fields.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fields

    End Function

    Private Sub AddValidValuesCombos()

        AddValidValuesRespSeg()

    End Sub

    Private Sub AddValidValuesRespSeg()

        ' The stored value is the numeric code on the left; the description is only what the user
        ' sees.
        txt1.SBOComboBox.ValidValues.Add("0", "Remetente")
        txt1.SBOComboBox.ValidValues.Add("1", "Expedidor")
        txt1.SBOComboBox.ValidValues.Add("2", "Recebedor")
        txt1.SBOComboBox.ValidValues.Add("3", "Destinatário")
        txt1.SBOComboBox.ValidValues.Add("4", "Emitente do CT-e")
        txt1.SBOComboBox.ValidValues.Add("5", "Tomador de Serviço")

    End Sub

#Region "Item Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Evento de item. Dispara cada vez que uma ou mais propriedades, que tem influência no armazenamento de dados, são alteradas pelo usuário em formulários de usuário de menu. 
    ''' </summary>
    ''' <param name="FormUID">ID do formulário</param>
    ''' <param name="pVal">Objeto de informações de eventos</param>
    ''' <param name="BubbleEvent">Informar se o evento deve ser propagado para outras tratativas de eventos no SAPB1</param>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        'Checar se o evento foi disparado para o formulário aberto, Evento de ANTES, tipo KEY DOWN ou COMBO SELECT
        If FormUID = SBOForm.UniqueID Then
            ' Only before-action events of this form are handled here. A FORM_UNLOAD therefore
            ' reaches DisposeFRM only in its before phase.
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    Select Case pVal.EventType
                        ' The Select has only a Case Else, so every key down or combo select runs
                        ' it.
                        Case Else
                            ' Tab merely moves focus, so it does not mark the form as changed. Any
                            ' other key or selection switches the button back to save mode.
                            If pVal.CharPressed <> vbKeyTab Then
                                Me.btnUP.SBOButton.Caption = "Atualizar"
                            End If
                    End Select
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If

    End Sub

    Private Sub DisposeFRM()
        _DsSeg = Nothing
        ' Clearing the WithEvents field detaches the item event handler, so a closed form stops
        ' reacting to application events.
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then

                ' The caption is the form's state: "OK" means nothing is pending, so the click
                ' just closes.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()

                Else

                    SaveSeg()
                    ' The Code of row 0 after saving is taken as the key, so the reload below
                    ' finds the saved row and switches the form to edit mode.
                    _Code = _DsSeg.GetValue("Code", 0).Trim

                    LoadDataSourceSeg()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception

            ' Any failure in validation, saving or reloading ends up here, leaving the caption
            ' unchanged so the user can retry.
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)

        End Try

    End Sub

    Private Sub SaveSeg()

        'Monta entidade
        Dim crud As Entities.Crud.CrudSeg = New Entities.Crud.CrudSeg(_DsSeg, GetFieldsMapSeg, SBOCompany)

        ' If Validate throws, Save is never reached and the caller's Catch reports the error.
        crud.Validate()
        crud.Save()

    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try

            If pVal.ActionSuccess Then
                ' MessageBox returns the 1-based index of the pressed button, so 1 is "Sim". Any
                ' other answer leaves the record untouched.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    ' Built from the same data source and field map as SaveSeg, so it works on the
                    ' row currently loaded.
                    Dim crud As Entities.Crud.CrudSeg = New Entities.Crud.CrudSeg(_DsSeg, GetFieldsMapSeg, SBOCompany)
                    crud.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    Me.SBOForm.Close()

                End If

            End If

        Catch ex As Exception

            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)

        End Try

    End Sub

#End Region

End Class
End Namespace
