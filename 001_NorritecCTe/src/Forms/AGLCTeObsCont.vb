' Edits one row of the @LORLEZA_CTE_OBSCONT user table, chosen by Code and linked to a document by
' DocEntry and ObjType. After any save or delete it tells the calling AGLCTeFrObsCCe form to
' reload its grid. Show stores its arguments, queries the data source, switches between new-record
' and existing-record mode, and only then binds txt1 and txt2 to the row. Keystrokes relabel
' btnUP, so the same button either saves or closes. Saving and removing go through CrudObsCont
' with the field map below, and unloading the form detaches the application event handler.
Imports SAPbouiCOM
Imports B1.Forms.Adapters

Namespace Forms

    Public Class AGLCTeObsCont
        Inherits FormAdapter

        ''' <summary>
        ''' Parent form whose LoadGridObsCont is called after a successful save or delete so its
        ''' grid shows the change.
        ''' </summary>
        Private _FrmCte As AGLCTeFrObsCCe
        Private _DocEntry As Integer
        Private _ObjType As String
        Private _Code As String
        ''' <summary>
        ''' Created once per form instance on first load and reused by later queries; cleared in
        ''' DisposeFRM.
        ''' </summary>
        Private _DsObsCont As DBDataSource

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

#Region " Show "

        Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrObsCCe, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")

            Try
                MyBase.Show()

                Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
                ' Freezing hides repaints while data is loaded and bound; the Finally block
                ' unfreezes even when loading throws.
                Me.SBOForm.Freeze(True)

                Me._FrmCte = FrmCte
                Me._DocEntry = DocEntry
                ' ObjType arrives as an Integer and is converted implicitly to String for storage.
                Me._ObjType = ObjType
                Me._Code = Code
                ' Assigning the WithEvents field is what attaches _Application_ItemEvent to the
                ' application's events.
                Me._Application = Me.SBOApplication

                Me.LoadDataSourceObsCont()

                Me.SetDataSourceObsCont()

                Me.SBOApplication.StatusBar.SetText("")

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

            Finally
                Me.SBOForm.Freeze(False)

            End Try

        End Sub

#End Region

#Region " DataSource "

#Region " ObsCont "

        ''' <summary>
        ''' Builds a single equality filter on Code, so the query returns at most the rows with that
        ''' key. With the default Code "-1", a row is found only if one has Code "-1"; otherwise the
        ''' form opens in new-record mode.
        ''' </summary>
        Private Function GetConditionsObsCont() As Conditions
            Dim NewConditions As Conditions = New SAPbouiCOM.Conditions
            Dim NewCondition As Condition

            NewCondition = NewConditions.Add
            NewCondition.Alias = "Code"
            NewCondition.Operation = BoConditionOperation.co_EQUAL
            NewCondition.CondVal = Me._Code

            Return NewConditions

        End Function

        Private Sub LoadDataSourceObsCont()

            If Me._DsObsCont Is Nothing Then Me._DsObsCont = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_OBSCONT")

            Dim Conditions As Conditions = Me.GetConditionsObsCont()
            Me._DsObsCont.Query(Conditions)

            ' With no match, an empty row is inserted at index 0 and prefilled with the parent
            ' document keys. txt1 stays editable and delete is hidden until the row is saved.
            If Me._DsObsCont.Size = 0 Then
                Me._DsObsCont.InsertRecord(0)
                Me._DsObsCont.SetValue("U_DocEntry", 0, Me._DocEntry)
                Me._DsObsCont.SetValue("U_ObjType", 0, Me._ObjType)
                Me.txt1.String = Me.txt1.String
                Me.txt1.Enabled = True
                Me.btnDel.Visible = False

            Else
                Me.txt2.String = Me.txt2.String
                Me.txt1.Enabled = False
                Me.btnDel.Visible = True

            End If

        End Sub

        Private Sub SetDataSourceObsCont()

            ' Binding happens after the query, so edits write into the row that SaveObsCont and
            ' btnDel pass to CrudObsCont.
            Me.txt1.DataBind.SetBound(True, Me._DsObsCont.TableName, "U_xCampo")
            Me.txt2.DataBind.SetBound(True, Me._DsObsCont.TableName, "U_xTexto")

        End Sub

#End Region

#Region " Map "

        ''' <summary>
        ''' Column names and types handed to CrudObsCont; U_xTexto is the only entry whose third
        ''' argument is False.
        ''' </summary>
        Private Function GetFieldsMapObsCont() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
            Dim Fields As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

            Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCampo", GetType(System.String), True))
            Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xTexto", GetType(System.String), False))
            Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(System.Int32), True))
            Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(System.String), True))

            Return Fields

        End Function

#End Region

#End Region

#Region " Application Control Event "

        Private WithEvents _Application As SAPbouiCOM.Application

        ''' <summary>
        ''' Item events arrive for every open form, so only events whose FormUID matches this form
        ''' are handled.
        ''' </summary>
        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            'Antes do Evento
            If FormUID = Me.SBOForm.UniqueID Then
                If pVal.BeforeAction = True Then
                    Select Case pVal.EventType
                        Case BoEventTypes.et_KEY_DOWN, BoEventTypes.et_COMBO_SELECT
                            ' Tab only moves focus, so it does not mark the form as changed.
                            If pVal.CharPressed = vbKeyTab Then Exit Sub

                            ' Any other key or combo selection relabels the button, so the next
                            ' click saves instead of closing.
                            Me.btnUP.SBOButton.Caption = "Atualizar"

                    End Select

                    'Após o Evento
                Else
                    Select Case pVal.EventType
                        Case BoEventTypes.et_FORM_UNLOAD
                            ' Runs after the form unloads, releasing the data source and detaching
                            ' the event handler.
                            Me.DisposeFRM()

                    End Select

                End If

            End If

        End Sub

        Private Sub DisposeFRM()

            Me._DsObsCont = Nothing
            ' Setting a WithEvents field to Nothing removes its handlers, so a closed form stops
            ' receiving events.
            Me._Application = Nothing

        End Sub

#End Region

#Region " Click "

        Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                ' Acts only in the after-click phase, once the click has completed.
                If pVal.ActionSuccess = False Then Exit Sub

                ' "OK" means nothing changed since the last save, so the click just closes the
                ' form.
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()

                Else
                    ' If Validate or Save throws, the steps below are skipped: the caption and
                    ' mode stay unchanged and the message appears in the status bar.
                    Me.SaveObsCont()

                    Me.btnUP.SBOButton.Caption = "OK"
                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                    ' Mirrors the existing-record branch of LoadDataSourceObsCont, because the row
                    ' now exists.
                    Me.txt2.String = Me.txt2.String
                    Me.txt1.Enabled = False
                    Me.btnDel.Visible = True
                    Me._FrmCte.LoadGridObsCont()

                End If

            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

            End Try

        End Sub

        Private Sub SaveObsCont()

            Dim _CrudObsCont As New Entities.Crud.CrudObsCont(Me._DsObsCont, Me.GetFieldsMapObsCont, Me.SBOCompany)

            ' Validate runs before Save so an exception stops the save.
            _CrudObsCont.Validate()
            _CrudObsCont.Save()

        End Sub

        Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
            Try
                If pVal.ActionSuccess = False Then Exit Sub

                ' MessageBox returns the number of the pressed button, so 1 means the first one,
                ' "Sim".
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim _CrudObsCont As New Entities.Crud.CrudObsCont(Me._DsObsCont, Me.GetFieldsMapObsCont, Me.SBOCompany)

                    _CrudObsCont.Remove()

                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                    Me._FrmCte.LoadGridObsCont()

                    ' The form is closed because the row it edits was just removed.
                    Me.SBOForm.Close()

                End If

            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

            End Try

        End Sub

        Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            If Not pVal.ActionSuccess Then Exit Sub

            Me.SBOForm.Close()

        End Sub

#End Region

    End Class
End Namespace
