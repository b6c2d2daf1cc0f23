' Edits one row of the user table @LORLEZA_CTE_AUTXML, a CNPJ and a CPF, in a popup opened from an
' AGLCTeFrAutori form. Show stores the parent form, the document key and the row Code. It then
' queries the table by Code and binds the two text fields to the result; if no row is found, it
' inserts a blank row filled with the document key. Saving or deleting goes through CrudAutXMl
' with the field map, and then the parent reloads its grid. The update button acts as save while
' it reads "Atualizar" and as close once it reads "OK".
Namespace Forms
Partial Public Class AGLCTeAut
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' _ObjType takes the As String of _Code, so the integer object type given to Show is kept as
    ''' text, which matches the String type in the field map.
    ''' </summary>
    Private _FrmCte As AGLCTeFrAutori, _DocEntry As Integer, _ObjType, _Code As String
    Private _DsAutXMl As SAPbouiCOM.DBDataSource

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Code chooses the row to edit. When the query by Code returns nothing, the form starts a new
    ''' row instead.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrAutori, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            Me.Show()
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while it loads, and the Finally block unfreezes it even if
            ' loading fails.
            Me.SBOForm.Freeze(True)
            Me._FrmCte = FrmCte
            Me._DocEntry = DocEntry
            Me._ObjType = ObjType
            Me._Code = Code
            ' Setting _Application wires up the WithEvents handler, so this form only receives
            ' application item events after Show.
            Me._Application = Me.SBOApplication
            Me.LoadDataSourceAutXMl()
            Me.SetDataSourceAutXMl()
            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Autorizados para download do CT-e"

    ''' <summary>
    ''' This is a single condition, Code equal to _Code, so the query returns at most the rows with
    ''' that Code.
    ''' </summary>
    Private Function GetConditionsAutXMl() As SAPbouiCOM.Conditions
        Dim oCons As New SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        Return oCons
    End Function

    Private Sub LoadDataSourceAutXMl()
        If Me._DsAutXMl Is Nothing Then
            ' The data source is added only on the first load. Reloads after a save reuse it.
            Me._DsAutXMl = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AUTXML")
        End If

        Me._DsAutXMl.Query(GetConditionsAutXMl)

        Me.txt1.String = Me.txt1.String

        ' No match means a new entry. A blank row 0 carries the parent document key, and Delete is
        ' hidden because there is nothing stored to remove.
        If Me._DsAutXMl.Size = 0 Then
            Me._DsAutXMl.InsertRecord(0)
            Me._DsAutXMl.SetValue("U_DocEntry", 0, Me._DocEntry)
            Me._DsAutXMl.SetValue("U_ObjType", 0, Me._ObjType)
            Me.btnDel.Visible = False
        Else
            Me.btnDel.Visible = True
        End If

        Me.SBOForm.Update()
    End Sub

    Private Sub SetDataSourceAutXMl()
        ' Binding happens after the query, so the fields show row 0 of the loaded source.
        Me.txt1.DataBind.SetBound(True, Me._DsAutXMl.TableName, "U_CNPJ")
        Me.txt2.DataBind.SetBound(True, Me._DsAutXMl.TableName, "U_CPF")
    End Sub

    Private Function GetFieldsMapAutXMl() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim oLstFieldsMap As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        oLstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), True))
        oLstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CPF", GetType(String), True))
        oLstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        oLstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return oLstFieldsMap
    End Function
#End Region

#Region "Application Events"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' The handler receives events for every open form, so it filters on this form's UniqueID.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key other than Tab, or a combo selection, relabels the button
                    ' "Atualizar", so the next click saves instead of closing.
                    If pVal.CharPressed <> vbKeyTab Then 'tab
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Clearing _Application on unload unhooks this handler from the application.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub DisposeFRM()
        Me._DsAutXMl = Nothing

        Me._Application = Nothing
    End Sub

#End Region

#Region "Button Events"
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If Validate or Save throws, the Catch shows the message and the caption
                    ' stays "Atualizar", so the user can retry.
                    SaveAutXMl()

                    ' The Code is read back from row 0, so the reload queries the saved row. For a
                    ' new entry this also makes Delete visible.
                    Me._Code = Me._DsAutXMl.GetValue("Code", 0).Trim

                    Me.LoadDataSourceAutXMl()
                    Me._FrmCte.LoadGridAutXMl()

                    ' "OK" marks the form as saved, so the next click just closes it.
                    Me.btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub SaveAutXMl()
        Dim crud As New Norritec.CTe.Entities.Crud.CrudAutXMl(Me._DsAutXMl, GetFieldsMapAutXMl, Me.SBOCompany)

        crud.Validate()
        crud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try

            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for its first button, "Sim", so only that answer deletes.
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim crud As New Norritec.CTe.Entities.Crud.CrudAutXMl(Me._DsAutXMl, GetFieldsMapAutXMl, Me.SBOCompany)
                    crud.Remove()
                    Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' The parent grid is reloaded before this form closes, so it no longer lists
                    ' the removed row.
                    Me._FrmCte.LoadGridAutXMl()
                    Me.SBOForm.Close()

                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message)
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
