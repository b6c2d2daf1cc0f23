' Edits one row of the user table @LORLEZA_CTE_AUTXML (a CNPJ and a CPF) tied to a document by
' DocEntry and ObjType, and is opened from an AGLCTeOSFrAutori form. Show stores the parameters,
' queries the row whose Code matches, and binds txt1 and txt2 to it. A key press relabels btnUP to
' "Atualizar", so its next click saves through CrudAutXMl, reloads the row and refreshes the
' caller's grid; a click while it reads "OK" closes the form. btnDel confirms, removes the row,
' refreshes the caller's grid and closes. Unloading the form drops the data source and the
' application reference.
Option Explicit On

Namespace Forms
Partial Public Class AGLCTeAutOS
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Associação de Variáveis"

    '0 -  Variavel para instanciar o formulário de CT-es
    Private _FrmCte As AGLCTeOSFrAutori
    '1 -  Parâmetros recebidos
    Private _DocEntry As Integer
    ''' <summary>
    ''' Kept as a string although Show receives an Integer; the value is converted when assigned and
    ''' written into U_ObjType for new rows.
    ''' </summary>
    Private _ObjType As String
    ''' <summary>
    ''' Filter for every query of the data source; it defaults to "-1" when Show gets no Code, and
    ''' it is replaced by the saved row's Code after a save.
    ''' </summary>
    Private _Code As String
    '2 -  DataSources
    Private _DsAutXMl As SAPbouiCOM.DBDataSource

#End Region

#Region "Initialization"

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Public Sub Show(ByRef FrmCte As AGLCTeOSFrAutori, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            'Ganhar velocidade
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Paired with the Freeze(False) in Finally, so the form is unfrozen even when loading
            ' throws.
            SBOForm.Freeze(True)

            'Associação dos parâmetros
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            'Inicializacao da classe global de aplicacao
            _Application = SBOApplication

            ' Must run before SetDataSourceAutXMl, because binding reads _DsAutXMl.TableName and
            ' would fail while the source is Nothing.
            LoadDataSourceAutXMl()
            SetDataSourceAutXMl()

            ' Clears the "Aguarde" message once loading succeeds; on failure the catch replaces it
            ' with the error text.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#End Region


#Region "Métodos ""@LORLEZA_CTE_AUTXML"""

    ''' <summary>
    ''' Builds the single condition Code = _Code used by every query.
    ''' </summary>
    Private Function GetConditionsAutXMl() As SAPbouiCOM.Conditions
        Dim oConditions As SAPbouiCOM.Conditions
        Dim oCondition As SAPbouiCOM.Condition

        oConditions = New SAPbouiCOM.Conditions
        oCondition = oConditions.Add

        oCondition.Alias = "Code"
        oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCondition.CondVal = _Code

        Return oConditions
    End Function

    Private Sub LoadDataSourceAutXMl()

        ' The data source is added only on the first call, so reloads after a save reuse the same
        ' one.
        If _DsAutXMl Is Nothing Then _DsAutXMl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AUTXML")
        _DsAutXMl.Query(GetConditionsAutXMl)

        txt1.String = txt1.String 'para atualizar o valor no formulário
        ' An empty result means no row has this Code, so a blank record is started, pre-filled
        ' with the document keys, for a later save to insert; Delete stays hidden because nothing
        ' is stored yet.
        If _DsAutXMl.Size = 0 Then
            _DsAutXMl.InsertRecord(0)
            _DsAutXMl.SetValue("U_DocEntry", 0, _DocEntry)
            _DsAutXMl.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False
        Else
            btnDel.Visible = True
        End If
        SBOForm.Update()

    End Sub

    Private Sub SetDataSourceAutXMl()

        txt1.DataBind.SetBound(True, _DsAutXMl.TableName, "U_CNPJ")
        txt2.DataBind.SetBound(True, _DsAutXMl.TableName, "U_CPF")

    End Sub

    ''' <summary>
    ''' Column names and .NET types handed to CrudAutXMl together with the data source, for both
    ''' save and remove.
    ''' </summary>
    Private Function GetFieldsMapAutXMl() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim listFields As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), True))
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CPF", GetType(String), True))
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        listFields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return listFields

    End Function

#End Region

#Region "Tratamento dos eventos"


    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Função de entrada para os tratamentos dos eventos de ITEM
    ''' </summary>
    ''' <param name="FormUID"></param>
    ''' <param name="pVal"></param>
    ''' <param name="BubbleEvent"></param>
    ''' <remarks></remarks>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        ' The application raises item events for all open forms, so only events from this form are
        ' handled.
        If FormUID = SBOForm.UniqueID Then

            If pVal.BeforeAction Then
                Select Case pVal.EventType
                    Case SAPbouiCOM.BoEventTypes.et_KEY_DOWN, SAPbouiCOM.BoEventTypes.et_COMBO_SELECT
                        ' Any key other than Tab, or a combo selection, marks the data as changed,
                        ' which turns the next btnUP click into a save.
                        If pVal.CharPressed <> vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    Case SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD
                        DisposeFRM()
                End Select
            End If
        End If

    End Sub

    Private Sub DisposeFRM()
        '-- Sempre chamar este procedimento no bloco "FORM_UNLOAD"
        ' Nulificar os DBSources para forçar Disposing
        ' Conveniência do IsNothing, o processo de Add tb faz está checagem
        _DsAutXMl = Nothing
        ' Clearing the WithEvents field detaches the ItemEvent handler from the application.
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try
            ' Acts only in the after-action phase, once the click has been accepted.
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveAutXMl()
                    ' After a save of a new record, reloading by the stored Code finds the row, so
                    ' the Delete button becomes visible.
                    _Code = _DsAutXMl.GetValue("Code", 0).Trim
                    LoadDataSourceAutXMl()
                    _FrmCte.LoadGridAutXMl()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try


    End Sub

    Private Sub SaveAutXMl()

        ' Validate runs before Save; if either throws, the catch shows the message and the caption
        ' stays "Atualizar", so the user can retry.
        Dim oCrud As New Norritec.CTe.Entities.Crud.CrudAutXMl(_DsAutXMl, GetFieldsMapAutXMl, SBOCompany)

        oCrud.Validate()
        oCrud.Save()

    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try
            If pVal.ActionSuccess Then
                ' The MessageBox returns 1 for the first button, "Sim"; any other answer leaves
                ' the record untouched.
                Dim msgb As Integer = SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "")
                If msgb = 1 Then
                    Dim oCrud As New Norritec.CTe.Entities.Crud.CrudAutXMl(_DsAutXMl, GetFieldsMapAutXMl, SBOCompany)
                    oCrud.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    ' The caller's grid is refreshed before this form closes, so it no longer
                    ' lists the removed row.
                    _FrmCte.LoadGridAutXMl()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub


#End Region

#Region "Item CANCEL"

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        ' Closes without saving, discarding any edits.
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

#End Region


End Class

End Namespace
