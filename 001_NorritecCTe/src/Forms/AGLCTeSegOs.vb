' Edits one insurance record for a document, stored in the user table @LORLEZA_CTE_SEG and keyed
' by Code, with the owning document's DocEntry and ObjType saved on it. Show keeps the calling
' form and the keys, queries the record, binds three controls to its columns and fills the combo.
' After that, events drive the form: a key press or combo change sets the main button to
' "Atualizar", and clicking it saves through CrudSeg, reloads the record and refreshes the
' caller's grid. Delete removes the record, refreshes that grid and closes the form. The unload
' event releases the data source and the event hook.
Imports B1.Forms
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud

Namespace Forms
Public Class AGLCTeSegOs
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As AGLCTeOSFrFiEmSCA
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsSeg As SAPbouiCOM.DBDataSource
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub
    ''' <summary>
    ''' The calling form is kept so that its LoadGridInfSeg can be run after a save or delete. Code
    ''' is the key of an existing record; when the query finds nothing, a new record is started.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeOSFrFiEmSCA, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")

        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Warning)

            ' Freezing holds back repaints while the data source is loaded and bound; Finally
            ' unfreezes even when loading throws.
            MyBase.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' ObjType is an Integer and is stored as its string form.
            _ObjType = ObjType
            _Code = Code
            ' Setting the WithEvents field hooks this instance to the application-wide ItemEvent.
            _Application = Me.SBOApplication
            LoadDataSourceSeg()
            SetDataSourceSeg()
            AddValidValuesCombos()

            MyBase.SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Short, CType(-1, BoStatusBarMessageType))


        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a single equality filter on Code, using the current _Code, for the data source query.
    ''' </summary>
    Private Function GetConditionsSeg() As SAPbouiCOM.Conditions
        Dim oConds As SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oConds = New SAPbouiCOM.ConditionsClass

        oCond = oConds.Add
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code

        Return oConds
    End Function

    Private Sub LoadDataSourceSeg()

        ' The data source is added to the form only once, because this method runs again after
        ' each save on the same form.
        If _DsSeg Is Nothing Then

            _DsSeg = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_SEG")
        End If

        _DsSeg.Query(GetConditionsSeg)
        ' No row means a new record. Inserting row 0 and pre-filling the document keys lets
        ' CrudSeg save it linked to the caller, and the key controls stay editable.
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

            ' An existing record keeps its responsible party and policy number locked, and only
            ' this mode offers deletion.
            Me.txt1.Enabled = False
            Me.txt3.Enabled = False

            Me.btnDel.Visible = True

        End If

    End Sub

    Private Sub SetDataSourceSeg()

        Me.txt1.DataBind.SetBound(True, _DsSeg.TableName, "U_respSeg")
        Me.txt2.DataBind.SetBound(True, _DsSeg.TableName, "U_xSeg")
        Me.txt3.DataBind.SetBound(True, _DsSeg.TableName, "U_nApol")

    End Sub

    ''' <summary>
    ''' Describes each column passed to CrudSeg as a name, a .NET type and a flag. The same map is
    ''' used for save and delete, so a new column must be added here too.
    ''' </summary>
    Private Function GetFieldsMapSeg() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim oFieldsMapSeg As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        oFieldsMapSeg = New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_respSeg",
                                                                                        GetType(String), True))
        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xSeg",
                                                                                        GetType(String), False))

        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nApol",
                                                                                        GetType(String), True))
        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nAver",
                                                                                        GetType(String), False))
        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga",
                                                                                        GetType(Double), False))
        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry",
                                                                                        GetType(Integer), True))
        oFieldsMapSeg.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType",
                                                                                        GetType(String), True))

        Return oFieldsMapSeg

    End Function

    Private Sub AddValidValuesCombos()

        AddValidValuesRespSeg()

    End Sub

    Private Sub AddValidValuesRespSeg()
        Me.txt1.SBOComboBox.ValidValues.Add("4", "Emitente do CT-e")
        Me.txt1.SBOComboBox.ValidValues.Add("5", "Tomador de Serviço")
    End Sub

    Private WithEvents _Application As SAPbouiCOM.Application
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' ItemEvent fires for every open form, so only events whose FormUID matches this form are
        ' handled.
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    ' Any key other than Tab, or a combo choice, marks the record as changed. The
                    ' next click on btnUP then saves it instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If
            Else
                If pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    ' Clearing the WithEvents field on unload removes the handler, so a closed
                    ' form stops receiving application events.
                    DisposeFRM()
                End If
            End If

        End If

    End Sub

    Private Sub DisposeFRM()

        _DsSeg = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.Action_Success Then
                ' The caption picks the action: "OK" closes the form, and any other caption saves.
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else

                    ' If Validate or Save throws, the steps below are skipped, the caption stays
                    ' as it was, and the error appears in the status bar.
                    SaveSeg()

                    ' The Code now in row 0 becomes the query key, so the reload finds this record
                    ' and switches the form to edit mode.
                    _Code = _DsSeg.GetValue("Code", 0).Trim

                    LoadDataSourceSeg()
                    ' Refreshes the caller's grid so it shows the saved values.
                    _FrmCte.LoadGridInfSeg()

                    ' Sets the caption to "OK" so that a second click closes the form, unless
                    ' another edit sets it back to "Atualizar".
                    Me.btnUP.SBOButton.Caption = "OK"

                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)

                End If
            End If


        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try

    End Sub
    Private Sub SaveSeg()
        Dim oCrudSeg As CrudSeg
        oCrudSeg = New CrudSeg(_DsSeg, GetFieldsMapSeg, MyBase.SBOCompany)
        oCrudSeg.Validate()
        oCrudSeg.Save()
    End Sub


    ''' <summary>
    ''' Closes the form without saving any pending edits.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try

            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button ("Sim"), so only that answer deletes.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim oCrudSeg As CrudSeg
                    oCrudSeg = New CrudSeg(_DsSeg, GetFieldsMapSeg, MyBase.SBOCompany)
                    oCrudSeg.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    ' The caller's grid is reloaded before this form closes, so the grid no longer
                    ' shows the removed row.
                    Me._FrmCte.LoadGridInfSeg()
                    Me.SBOForm.Close()
                End If
            End If


        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try
    End Sub
End Class
End Namespace
