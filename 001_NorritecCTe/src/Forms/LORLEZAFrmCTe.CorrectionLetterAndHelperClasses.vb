' Handles two SAP Business One UI entry points for this form's CC-e events: a menu action that
' asks for confirmation before adding one, and an item event on the events grid that reads the
' clicked row. Both read the environment type and the access key from row 0 of _DsIde. Any
' exception is shown on the status bar instead of propagating. Two small nested classes hold
' volume and service component values.
#Region "Imports"

Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Xml
Imports nfeAdministracao
Imports System.Data.SqlClient
Imports BrineNia.CTe.Repository
Imports BrineNia.CTe.Repository.CommonEntities
Imports BrineNia.CTe.Repository.Entities
Imports B1Tax.Utils.Abstractions
Imports BrineNia.CTe.Domain
Imports BrineNia.CTe.Domain.CommonEntities
Imports BrineNia.CTe.Domain.Entities
Imports BrineNia.CTe.Repository.Utils
Imports B1.Forms.Adapters
Imports RestSharp
Imports RestSharp.Extensions
#End Region

Namespace Forms

    Partial Public Class LORLEZAFrmCTe
        Inherits FormAdapter

#Region "Menu Editar Cabeçalho"

        Private Sub CreateFrmEvCCeCTe(ByVal MenuUID As String)

            Try
                ' The menu UID is prefixed with this form's UniqueID, so only the menu item raised
                ' for this form instance passes the check below.
                Dim FUID As String = String.Format("{0}_RcAddEvCCeCTe", SBOForm.UniqueID)

                If MenuUID = FUID Then

                    ' A disabled grid skips the confirmation prompt entirely.
                    If _GridEvCCeCTe.Item.Enabled Then
                        Dim msg = SBOApplication.MessageBox("Confirma a inclusão de uma nova CC-e?", 1, "Sim", "Não", "")

                        ' MessageBox returns the 1-based index of the pressed button, and 1 is
                        ' "Sim", so "Não" does nothing.
                        If msg = 1 Then
                            Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString().Trim()
                            Dim chCte As String = _DsIde.GetValue("U_chCte", 0).ToString().Trim()
                            Dim frm As New AGLCTeCCe
                        End If
                    End If
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        Private Sub LoadFrmEvCCeCTe(ByRef pVal As SAPbouiCOM.ItemEvent)
            ' Item events from any other item are ignored.
            If pVal.ItemUID = _ItemGridEvCCeCTe.UniqueID Then

                '***Carregar o formulário para visualizar a CC-e.
                Try
                    Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString().Trim()
                    Dim chCte As String = _DsIde.GetValue("U_chCte", 0).ToString().Trim()
                    ' pVal.Row is the clicked grid row and serves as the index into the data
                    ' table, picking that event's Code.
                    Dim cod As String = _DtEvCCeCTe.GetValue("Code", pVal.Row).ToString().Trim
                    Dim frm As New AGLCTeCCe
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

#End Region

        Private Class VolumesFromTo
            Public De As String
            Public Para As String
            Public Descricao As String
            Public Qtde As Double

            ''' <summary>
            ''' Each field is assigned from the argument in the same position.
            ''' </summary>
            Public Sub New(d As String, p As String, ds As String, q As Double)
                De = d
                Para = p
                Descricao = ds
                Qtde = q
            End Sub
        End Class


        Private Class ComponenteServico
            Public Descricao As String
            Public Valor As Double
        End Class
    End Class
End Namespace
