' Implements an SAP Business One form for re-querying SEFAZ about a duplicate CTe-OS submission
' for a document opened in the parent identification form. Show must run first: it stores the
' document entry, object type, configuration, version and parent, and prefills the key field from
' the parent. Save then confirms with the user, calls the version-specific sender, refreshes the
' parent's event grid and closes. An application-wide event handler keeps the save caption in step
' with user edits.
Imports SAPbouiCOM
Imports System.ComponentModel
Imports System.Web
Imports Norritec.CTe.BLL
Imports Norritec.CTe.DAL
Imports Norritec.CTe.Models
Imports Norritec.CTe.SEFAZInterfaces
Imports B1.Forms.Adapters
Imports System.Xml.XPath
Imports System.Xml

Namespace Forms
Public Class AGLCTeOSDup
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Declared WithEvents so the item event handler below is wired once Show assigns it; setting
    ''' it to Nothing on unload detaches that handler.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private _DocEntry As Integer
    Private _ObjType As Integer
    Private _Config As ConfigCTeModel
    Private _Parent As LORLEZAFrmCTeOSIde
    Private _VerCte As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Receives item events for every open form, hence the UniqueID filter. Any key press other
    ''' than Tab, or any click, relabels the save button "Atualizar". Exceptions here are swallowed
    ''' so event dispatch continues.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        Try
            If FormUID = Me.SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_CLICK Then
                        If pVal.CharPressed <> vbKeyTab Then
                            Me.btnSave.SBOButton.Caption = "Atualizar"
                        End If
                    End If
                    If pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                        _Application = Nothing
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The parent is kept so Save can reload its event grid after the query.
    ''' </summary>
    Public Sub Show(Parent As LORLEZAFrmCTeOSIde, DocEntry As String, ObjType As Integer, Config As ConfigCTeModel, VerCte As String)
        Try
            MyBase.Show()
            _Application = Me.SBOApplication
            _Parent = Parent
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Config = Config
            _VerCte = VerCte

            Me.txtCh.Value = Parent.txtCA.String

        Catch ex As Exception
            Me.SBOApplication.MessageBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ActionSuccess limits the call to the after-action phase, so Save runs once per click.
    ''' </summary>
    Private Sub btnSave_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSave.et_CLICK
        If pVal.ActionSuccess Then Save()
    End Sub

    Private Sub Save()
        Try
            If Me.SBOApplication.MessageBox("Confirma a reconsulta?", 2, "Sim", "Não") = 1 Then
                Me.SBOApplication.SetStatusBarMessage("Consultando SEFAZ. Aguarde...", BoMessageTime.bmt_Medium, False)
                ' _VerCte is compared as a number, so the value "2" uses the v400 sender; any
                ' other value uses v300.
                If _VerCte = 2 Then
                    enviadorCTeOSv400.CheckCteRetRecepcaoDupRej204(_DocEntry, _ObjType, txtCh.String, _Config, Me.SBOCompany)
                Else
                    enviadorCTeOSv300.CheckCteRetRecepcaoDupRej204(_DocEntry, _ObjType, txtCh.String, _Config, Me.SBOCompany)
                End If
                ' A failed grid refresh is ignored, so the success message and close still happen.
                Try
                    _Parent.LoadGridEventos()
                Catch ex As Exception

                End Try
                Me.SBOApplication.SetStatusBarMessage("Consulta realizada, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", BoMessageTime.bmt_Medium, False)
                Me.SBOForm.Close()
            End If
        Catch ex As Exception
            ' Errors from the query leave the form open and appear in both the status bar and a
            ' message box.
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
            Me.SBOApplication.MessageBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

End Class
End Namespace
