' Edits one seal-number record of the @LORLEZA_CTE_AQ_LACRE user table on behalf of a parent
' AGLCTeDetCont form. Show stores the parent and key values. LoadDataSource then queries the table
' by Code and seeds a new row with the parent keys when nothing matches, and SetDataSource binds
' txt1 to U_nLacre. A keystroke or combo selection switches btnUP's caption to "Atualizar", and
' clicking it saves through CrudLacres; clicking it while it reads "OK" closes the form. Save and
' delete both reload the parent's seal grid.
Imports Norritec.CTe.Entities.Crud.[Interface].CrudUserTable

Namespace Forms
Public Class AGLCTeLacres
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmDetCont As AGLCTeDetCont
    Private _DocEntry As Integer
    Private _ObjType, _CodeDetCont As String
    Private _Code As String
    Private _Ds As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Declared WithEvents so that every item event of the application reaches
    ''' _Application_ItemEvent, which must filter by form UID.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Code is the only query condition, so any Code with no matching row, including the default
    ''' "-1", opens the form on a new record.
    ''' </summary>
    Public Sub Show(ByRef FrmDetCont As AGLCTeDetCont, DocEntry As Integer, ObjType As Integer, CodeDetCont As String, Optional Code As String = "-1")

        Try

            MyBase.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Redraw stays frozen while loading; the Finally block unfreezes the form even when
            ' loading throws.
            Me.SBOForm.Freeze(True)

            _FrmDetCont = FrmDetCont
            _DocEntry = DocEntry
            _ObjType = CStr(ObjType)
            _CodeDetCont = CodeDetCont
            _Code = Code
            _Application = Me.SBOApplication

            LoadDataSource()

            SetDataSource()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

    Private Function GetConditions() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions

        Dim oCondition As SAPbouiCOM.Condition = oConditions.Add

        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    Private Sub LoadDataSource()
        ' The data source is added once per form instance and reused on later calls.
        If _Ds Is Nothing Then
            _Ds = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQ_LACRE")
        End If

        _Ds.Query(GetConditions())

        ' A size of zero means no row matched, so record 0 is seeded with the parent keys that
        ' link the seal to its document and container detail. Delete stays hidden until something
        ' is stored.
        If _Ds.Size = 0 Then
            _Ds.InsertRecord(0)
            _Ds.SetValue("U_DocEntry", 0, CStr(_DocEntry))
            _Ds.SetValue("U_ObjType", 0, _ObjType)
            _Ds.SetValue("U_CodeDetCont", 0, _CodeDetCont)

            txt1.String = txt1.String
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If
    End Sub

    Private Sub SetDataSource()
        txt1.DataBind.SetBound(True, _Ds.TableName, "U_nLacre")
    End Sub

    ''' <summary>
    ''' These fields go to CrudLacres together with the data source for Validate, Save and Remove.
    ''' </summary>
    Private Function GetFieldsMap() As List(Of FieldType)
        Dim FieldsMap = New List(Of FieldType)

        FieldsMap.Add(New FieldType("U_CodeDetCont", GetType(String), True))
        FieldsMap.Add(New FieldType("U_nLacre", GetType(String), True))

        Return FieldsMap
    End Function

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction = True Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus and does not flag the record as changed; any other key
                    ' or combo selection does.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    Call DisposeFRM()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Assigning Nothing to the WithEvents field unhooks the handler, so the closed form stops
    ''' receiving application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _Ds = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                ' The caption works as the pending-changes flag: "OK" means nothing is left to
                ' save.
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If Save throws, the remaining steps are skipped. The caption stays
                    ' "Atualizar" and the error appears in the status bar.
                    Save()

                    btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    txt1.String = txt1.String

                    btnDel.Visible = True

                    _FrmDetCont.LoadGridLacres()

                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub Save()

        Dim Crud As New Norritec.CTe.Entities.Crud.CrudLacres(_Ds, GetFieldsMap(), Me.SBOCompany)

        ' Validation runs first, so a failing check throws before anything is written.
        Crud.Validate()

        Crud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim"; any other answer leaves the
                ' record alone.
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim Crud As New Norritec.CTe.Entities.Crud.CrudLacres(_Ds, GetFieldsMap(), Me.SBOCompany)

                    Crud.Remove()

                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    ' The parent grid is refreshed before this form closes so that it no longer
                    ' lists the removed seal.
                    _FrmDetCont.LoadGridLacres()

                    Me.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

End Class
End Namespace
