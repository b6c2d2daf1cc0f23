' Builds two read-only grids on the form, one listing other originating documents and one listing
' NFF signature data, and opens detail forms for them. Each grid is created once, placed under its
' label, and bound to a form data table whose named columns get captions. The detail forms
' AGLCTeOut and AGLCTeNFF open in two ways: from a context-menu entry, passing "-1", or from a
' grid row, passing that row's Code. Both pass the current document's DocEntry and
' DocObjectCodeEx. VolumesFromTo is a small value holder kept inside the class.
#Region "Imports"

Imports B1Tax.Utils.Extensions
Imports Norritec.CSBiblioteca
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Classes
Imports System.Linq
Imports Classes.Documents
Imports Utils
Imports B1Tax.Utils.Abstractions
Imports B1Tax.Utils

#End Region

Namespace Forms
    Partial Public Class AGLCTeFrFinEmi
        Inherits B1.Forms.Adapters.FormAdapter


        ''' <summary>
        ''' The item and grid are created only on the first call. Later calls just reapply captions,
        ''' visibility and editability to the existing grid. Each named column must exist in
        ''' _DtInfOutros, or the lookup by name fails.
        ''' </summary>
        Private Sub CreateGridInfOutros()
            Dim lItem As SAPbouiCOM.Item

            If _ItemGridInfOutros Is Nothing Then
                lItem = lblODoc.SBOItem
                _ItemGridInfOutros = SBOForm.Items.Add("_GridOut", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridInfOutros.Visible = True
                ' The grid sits 20 units below the label and is 52 narrower than the form. For
                ' example, a 600-wide form gives a 548-wide grid.
                _ItemGridInfOutros.Top = lItem.Top + 20
                _ItemGridInfOutros.Left = lItem.Left
                _ItemGridInfOutros.Height = 80
                _ItemGridInfOutros.Width = Me.Width - 52
                ' The pane range is copied from the label, so the grid shows and hides with the
                ' same folder tab.
                _ItemGridInfOutros.FromPane = lItem.FromPane
                _ItemGridInfOutros.ToPane = lItem.ToPane
                _GridInfOutros = _ItemGridInfOutros.Specific
                _GridInfOutros.DataTable = _DtInfOutros
            End If

            With _GridInfOutros
                .Columns.Item("U_tpDoc").TitleObject.Caption = "Tipo de documento originário"
                .Columns.Item("U_descOutros").TitleObject.Caption = "Descrição quando 99-Outros"
                .Columns.Item("U_nDoc").TitleObject.Caption = "Número do documento"
                .Columns.Item("U_dEmi").TitleObject.Caption = "Data de Emissão"
                .Columns.Item("U_vDocFisc").TitleObject.Caption = "Valor do documento"
                .Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"


                ' Code stays in the data table but is hidden, because LoadFrmInfOutros reads it to
                ' know which record to open.
                .Columns.Item("Code").Visible = False

                ' Every column is locked, so the grid only displays data.
                For i As Integer = 0 To _GridInfOutros.Columns.Count - 1
                    .Columns.Item(i).Editable = False
                Next


                .SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

                .AutoResizeColumns()

            End With
        End Sub

        ''' <summary>
        ''' Acts only when the menu UID is this form's own "_RcAddInfOutros" entry. It passes "-1"
        ''' instead of a row Code. Any exception is shown as an error on the status bar rather than
        ''' raised.
        ''' </summary>
        Private Sub CreateFrmInfOutros(ByVal MenuUID As String)
            Try
                Dim lMenuUID As String = String.Format("{0}_RcAddInfOutros", SBOForm.UniqueID)

                If MenuUID = lMenuUID Then
                    Dim lFrm As New AGLCTeOut

                    lFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Ignores events from other items. The clicked row index reads the hidden Code from the
        ''' bound table. Unlike the menu path, this one has no exception handling.
        ''' </summary>
        Private Sub LoadFrmInfOutros(ByRef pVal As SAPbouiCOM.ItemEvent)
            If String.Equals(pVal.ItemUID, _ItemGridInfOutros.UniqueID) Then


                Dim lCode As String = _DtInfOutros.GetValue("Code", pVal.Row).ToString.Trim

                Dim lFrm As New AGLCTeOut

                lFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, lCode)
            End If
        End Sub

        ''' <summary>
        ''' The data table is filled before the grid is built. This gives the table its columns
        ''' before CreateGridInfNFF binds it and looks them up by name.
        ''' </summary>
        Public Sub LoadGridInfNFF()
            SetDataSourceGridInfNFF()
            CreateGridInfNFF()
        End Sub

        ''' <summary>
        ''' The table is added only once, then cleared on every call, so rows from the previous
        ''' document never remain.
        ''' </summary>
        Private Sub SetDataSourceGridInfNFF()
            If _DtInfNFF Is Nothing Then
                _DtInfNFF = SBOForm.DataSources.DataTables.Add("_DtInfNFF")
            End If
            _DtInfNFF.Clear()

            ' If _DsIde has no rows, the table stays empty and no query runs.
            If _DsIde.Size() = 0 Then Exit Sub

            Dim lQuery As String = Norritec.CTe.Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNFF.R")
            ' The stored query takes DocEntry in placeholder {0} and DocObjectCodeEx in {1}.
            lQuery = String.Format(lQuery, _Doc.DocEntry, _Doc.DocObjectCodeEx)

            _DtInfNFF.ExecuteQuery(lQuery)
        End Sub

        ''' <summary>
        ''' Follows the same create-once layout as CreateGridInfOutros, placed under lblONFF.
        ''' </summary>
        Private Sub CreateGridInfNFF()
            Dim lItem As SAPbouiCOM.Item

            If _ItemGridInfNFF Is Nothing Then
                lItem = lblONFF.SBOItem
                _ItemGridInfNFF = SBOForm.Items.Add("_GridNFF", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridInfNFF.Visible = True
                _ItemGridInfNFF.Top = lItem.Top + 20
                _ItemGridInfNFF.Left = lItem.Left
                _ItemGridInfNFF.Height = 80
                _ItemGridInfNFF.Width = Me.Width - 52
                _ItemGridInfNFF.FromPane = lItem.FromPane
                _ItemGridInfNFF.ToPane = lItem.ToPane
                _GridInfNFF = _ItemGridInfNFF.Specific
                _GridInfNFF.DataTable = _DtInfNFF
            End If

            With _GridInfNFF
                .Columns.Item("U_xSolic").TitleObject.Caption = "Solicitação do pedido de emissão da NFF"
                .Columns.Item("U_CNPJPAA").TitleObject.Caption = "CNPJ do Provedor de Assinatura"
                .Columns.Item("U_SignatureValue").TitleObject.Caption = "Assinatura digital padrão RSA"
                .Columns.Item("U_Modulus").TitleObject.Caption = "Chave Pública no padrão XML RSA Key Modulus"
                .Columns.Item("U_Exponent").TitleObject.Caption = "Chave Pública no padrão XML RSA Key Exponent"

                ' Code is hidden but kept for LoadFrmInfNFF to pick the record.
                .Columns.Item("Code").Visible = False

                For i As Integer = 0 To _GridInfNFF.Columns.Count - 1
                    .Columns.Item(i).Editable = False
                Next

                .SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

                .AutoResizeColumns()

            End With
        End Sub

        ''' <summary>
        ''' Responds only to this form's "_RcAddInfNFF" menu entry. It opens AGLCTeNFF with "-1" and
        ''' reports failures on the status bar.
        ''' </summary>
        Private Sub CreateFrmInfNFF(ByVal MenuUID As String)
            Try
                Dim lMenuUID As String = String.Format("{0}_RcAddInfNFF", SBOForm.UniqueID)

                If MenuUID = lMenuUID Then
                    Dim lFrm As New AGLCTeNFF

                    lFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Opens AGLCTeNFF for the clicked row's Code when the event comes from the NFF grid.
        ''' </summary>
        Private Sub LoadFrmInfNFF(ByRef pVal As SAPbouiCOM.ItemEvent)
            If String.Equals(pVal.ItemUID, _ItemGridInfNFF.UniqueID) Then

                Dim lCode As String = _DtInfNFF.GetValue("Code", pVal.Row).ToString.Trim

                Dim lFrm As New AGLCTeNFF

                lFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, lCode)
            End If
        End Sub

        ''' <summary>
        ''' Holds a De–Para pair, a description and a quantity, all set together by the constructor.
        ''' </summary>
        Private Class VolumesFromTo
            Public De As String
            Public Para As String
            Public Descricao As String
            Public Qtde As Double

            Public Sub New(ByVal pDe As String, ByVal pPara As String, ByVal pDescricao As String, ByVal pQtde As Double)
                De = pDe
                Para = pPara
                Descricao = pDescricao
                Qtde = pQtde
            End Sub
        End Class


    End Class
End Namespace
