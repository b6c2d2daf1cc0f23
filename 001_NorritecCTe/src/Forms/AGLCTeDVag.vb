' Edits one row of the user table @LORLEZA_CTE_DETVAG, linked to a parent document by DocEntry and
' ObjType. Show stores the caller's context, queries the table by Code and binds five text fields
' to the result. When nothing matches, a blank row holding the parent keys is inserted instead. A
' non-Tab keystroke or a validate sets the update button to "Atualizar"; clicking it saves through
' CrudDetVag, reloads by the saved Code and sets the caption to "OK", after which a click closes
' the form.
Namespace Forms
Partial Public Class AGLCTeDVag
    Inherits B1.Forms.Adapters.FormAdapter

    Private _FrmCte As LORLEZAFrmCTe
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _DsDetVag As SAPbouiCOM.DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub


#Region "Apresentação Form"

    ''' <summary>
    ''' The fields are set before loading because the query reads _Code and a new row is stamped
    ''' with _DocEntry and _ObjType. The integer ObjType is stored as a string. The Finally block
    ''' unfreezes the form even when loading throws.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As LORLEZAFrmCTe, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional ByVal Code As String = "-1")

        Try
            MyBase.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            Me._FrmCte = FrmCte
            Me._DocEntry = DocEntry
            Me._ObjType = ObjType
            Me._Code = Code

            ' Assigning the WithEvents field is what connects _Application_ItemEvent, so key,
            ' validate and close events reach this form only after this line.
            Me._Application = Me.SBOApplication

            LoadDataSourceDetVag()
            SetDataSourceDetVag()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a single condition, Code equal to _Code. With the default "-1", the query finds
    ''' nothing unless a row has that code, so the form opens as a new record.
    ''' </summary>
    Private Function GetConditionsDetVag() As SAPbouiCOM.Conditions

        Dim oConds As New SAPbouiCOM.Conditions
        Dim oCond As SAPbouiCOM.Condition

        oCond = oConds.Add
        oCond.Alias = "Code"
        oCond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCond.CondVal = Me._Code

        GetConditionsDetVag = oConds

    End Function


    Private Sub LoadDataSourceDetVag()

        ' The data source is created once and reused when the record is reloaded after a save.
        If Me._DsDetVag Is Nothing Then
            Me._DsDetVag = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_DETVAG")
        End If

        Me._DsDetVag.Query(Me.GetConditionsDetVag)

        ' An empty result means a new record. Row 0 is inserted and stamped with the parent keys,
        ' the U_nVag field stays editable and delete is hidden. An existing row locks U_nVag and
        ' shows delete.
        If Me._DsDetVag.Size = 0 Then
            Me._DsDetVag.InsertRecord(0)
            Me._DsDetVag.SetValue("U_DocEntry", 0, Me._DocEntry)
            Me._DsDetVag.SetValue("U_ObjType", 0, Me._ObjType)
            Me.txt1.String = Me.txt1.String
            Me.txt1.Enabled = True
            Me.btnDel.Visible = False
        Else
            Me.txt2.String = Me.txt2.String
            Me.txt1.Enabled = False
            Me.btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceDetVag()

        ' Binding happens after loading, so the text fields show row 0 of whichever query ran
        ' last.
        Me.txt1.DataBind.SetBound(True, Me._DsDetVag.TableName, "U_nVag")
        Me.txt2.DataBind.SetBound(True, Me._DsDetVag.TableName, "U_cap")
        Me.txt3.DataBind.SetBound(True, Me._DsDetVag.TableName, "U_tpVag")
        Me.txt4.DataBind.SetBound(True, Me._DsDetVag.TableName, "U_pesoR")
        Me.txt5.DataBind.SetBound(True, Me._DsDetVag.TableName, "U_pesoBC")

    End Sub

#End Region

#Region "Map"

    ''' <summary>
    ''' Each entry gives a column, its .NET type and a flag, which is True only for U_nVag,
    ''' U_DocEntry and U_ObjType. CrudDetVag receives this map together with the data source for
    ''' both save and remove.
    ''' </summary>
    Private Function GetFieldsMapDetVag() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim oLst As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nVag", GetType(System.String), True))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cap", GetType(System.Double), False))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpVag", GetType(System.String), False))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_pesoR", GetType(System.Double), False))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_pesoBC", GetType(System.Double), False))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(System.Int32), True))
        oLst.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(System.String), True))

        GetFieldsMapDetVag = oLst
    End Function

#End Region

#Region "Shared Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                ' VB's Or evaluates both comparisons. Tab alone does not relabel the button.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_VALIDATE Then
                    If Not pVal.CharPressed = vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                    ' Runs only before the close action, dropping the references this form holds.
                    DisposeFRM()
                End If
            End If
        End If

    End Sub

    Private Sub DisposeFRM()

        Me._DsDetVag = Nothing

        Me._Application = Nothing

    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try
            If pVal.ActionSuccess Then
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else
                    Me.SaveDetVag()

                    ' The Code of the saved row is read after Save and trimmed. Reloading by it
                    ' takes the existing-record branch, which locks U_nVag and shows delete.
                    Me._Code = Me._DsDetVag.GetValue("Code", 0).Trim

                    Me.LoadDataSourceDetVag()


                    Me.btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            End If
        Catch oEx As Exception
            ' If Validate or Save throws, the caption keeps its current text and the form stays
            ' open.
            Me.SBOApplication.SetStatusBarMessage(oEx.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub SaveDetVag()

        Dim oCrud As New Entities.Crud.CrudDetVag(Me._DsDetVag, Me.GetFieldsMapDetVag, Me.SBOCompany)
        oCrud.Validate()
        oCrud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". Any other answer leaves the
                ' record untouched.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim upCrud As New Entities.Crud.CrudDetVag(Me._DsDetVag, Me.GetFieldsMapDetVag, Me.SBOCompany)
                    upCrud.Remove()

                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    Me.SBOForm.Close()

                End If
            End If
        Catch oEx As Exception
            Me.SBOApplication.SetStatusBarMessage(oEx.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If

    End Sub


#End Region

End Class
End Namespace
