' Builds and fills the read-only grids on the CT-e form for occurrences, barges, containers,
' involved railways and linked NF-e documents. It also switches which document-list grid is shown
' by document type. Each public Load method first fills a form DataTable from a stored query keyed
' by the current document's DocEntry and object code. It then creates the grid item once and
' reapplies captions and column locking on every call, so the fill must come before the build.
' Each grid sits 20 pixels under a label item and shares that label's panes. Menu and grid-event
' handlers open the matching detail forms and report failures on the status bar.
Option Explicit On

Imports System.Diagnostics.CodeAnalysis
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports Norritec.CTe.Models
Imports System
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports System.Xml

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Carrega Grid de Occ"
        ''' <summary>
        ''' The grid item is created only while _ItemGridOcc is Nothing, so later calls reuse it and
        ''' only refresh captions, editability and widths. The grid binds _DtOcc, which must already
        ''' hold the U_serie, U_nOcc, U_dEmi and Code columns, or the Columns.Item lookups throw.
        ''' </summary>
        Private Sub CreateGridOcc()
            Dim Item As SAPbouiCOM.Item
            If _ItemGridOcc Is Nothing Then
                Item = lblOCC.SBOItem
                ' Item UID "_GridOcc" can exist only once on the form, which is why this creation
                ' is guarded by the Nothing check.
                _ItemGridOcc = SBOForm.Items.Add("_GridOcc", BoFormItemTypes.it_GRID)
                _ItemGridOcc.Visible = True
                ' The grid is placed 20 pixels under the label with the label's left edge and
                ' width; for example, a label at Top 200 gives a grid at Top 220. Copying
                ' FromPane/ToPane ties the grid's visibility to the same folder panes as the
                ' label.
                _ItemGridOcc.Top = Item.Top + 20
                _ItemGridOcc.Left = Item.Left
                _ItemGridOcc.Height = 120
                _ItemGridOcc.Width = Item.Width
                _ItemGridOcc.FromPane = Item.FromPane
                _ItemGridOcc.ToPane = Item.ToPane

                ' Specific returns the Grid object behind the item. Binding the DataTable here
                ' means later ExecuteQuery calls on that table refresh the grid without rebinding.
                _GridOcc = _ItemGridOcc.Specific
                _GridOcc.DataTable = _DtOcc
            End If

            _GridOcc.Columns.Item("U_serie").TitleObject.Caption = "Série"
            _GridOcc.Columns.Item("U_nOcc").TitleObject.Caption = "Número"
            _GridOcc.Columns.Item("U_dEmi").TitleObject.Caption = "Data de emissão"
            ' Code stays in the table as the row key read by LoadFrmOcc, but it is hidden from the
            ' user.
            _GridOcc.Columns.Item("Code").Visible = False


            ' Locks every column, including any the query returns beyond the captioned ones.
            For Col As Integer = 0 To _GridOcc.Columns.Count - 1
                _GridOcc.Columns.Item(Col).Editable = False
            Next

            _GridOcc.SelectionMode = BoMatrixSelect.ms_Auto
            _GridOcc.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Only a menu UID built as the form's UniqueID plus "_RcAddOcc" opens a new AGLCTeOcc; for
        ''' example, form "F_5" matches "F_5_RcAddOcc". Any other UID falls through without effect.
        ''' </summary>
        Private Sub CreateFrmOcc(MenuUID As String)
            Try
                Dim MenuUIDSrv As String = String.Format("{0}_RcAddOcc", SBOForm.UniqueID)
                If MenuUID = MenuUIDSrv Then
                    Dim oForm = New AGLCTeOcc()
                End If
            Catch ex As Exception
                ' The error is shown as a short status-bar message and is not rethrown, so the
                ' caller's event processing continues.
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Events from other items pass through because ItemUID is compared with the grid's UID.
        ''' CreateGridOcc must have run first, since _ItemGridOcc is dereferenced before that
        ''' comparison.
        ''' </summary>
        Private Sub LoadFrmOcc(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridOcc.UniqueID Then
                Try
                    ' Reads the hidden Code of the event's row from the bound table; an invalid
                    ' row index makes GetValue throw, and the Catch reports it.
                    Dim Code As String = _DtOcc.GetValue("Code", pVal.Row).ToString().Trim()
                    Dim oForm = New AGLCTeOcc()


                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)

                End Try
            End If

        End Sub

#End Region

#Region "Carrega Grid de Balsa"
        ''' <summary>
        ''' Fills the table first because CreateGridBalsa formats columns by name, and those columns
        ''' exist only after the query has run.
        ''' </summary>
        Public Sub LoadGridBalsa()
            SetDataSourceGridBalsa()
            CreateGridBalsa()
        End Sub

        ''' <summary>
        ''' The DataTable is added to the form once under "_DtBalsa" and reused. Clear runs on every
        ''' call, so rows from a previously loaded document never remain.
        ''' </summary>
        Private Sub SetDataSourceGridBalsa()

            If _DtBalsa Is Nothing Then
                _DtBalsa = SBOForm.DataSources.DataTables.Add("_DtBalsa")
            End If

            _DtBalsa.Clear()

            ' With no header row in _DsIde there is no document to query, so the table stays empty
            ' after the Clear.
            If _DsIde.Size = 0 Then Return
            ' The stored query text is a format string: {0} receives DocEntry and {1}
            ' DocObjectCodeEx, so the query must use the placeholders in that order.
            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridBalsa.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtBalsa.ExecuteQuery(Query)
        End Sub

        ''' <summary>
        ''' Same create-once pattern as the occurrence grid, anchored under lblOAq, with only
        ''' U_xBalsa captioned.
        ''' </summary>
        Private Sub CreateGridBalsa()
            Dim Item As SAPbouiCOM.Item
            If _ItemGridBalsa Is Nothing Then
                Item = lblOAq.SBOItem
                _ItemGridBalsa = SBOForm.Items.Add("_GridBalsa", BoFormItemTypes.it_GRID)
                _ItemGridBalsa.Visible = True
                _ItemGridBalsa.Top = Item.Top + 20
                _ItemGridBalsa.Left = Item.Left
                _ItemGridBalsa.Height = 120
                _ItemGridBalsa.Width = Item.Width
                _ItemGridBalsa.FromPane = Item.FromPane
                _ItemGridBalsa.ToPane = Item.ToPane

                _GridBalsa = _ItemGridBalsa.Specific
                _GridBalsa.DataTable = _DtBalsa
            End If

            _GridBalsa.Columns.Item("U_xBalsa").TitleObject.Caption = "Identificador da Balsa"
            _GridBalsa.Columns.Item("Code").Visible = False


            For Col As Integer = 0 To _GridBalsa.Columns.Count - 1
                _GridBalsa.Columns.Item(Col).Editable = False
            Next

            _GridBalsa.SelectionMode = BoMatrixSelect.ms_Auto
            _GridBalsa.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Opens AGLCTeBal only for the menu UID ending in "_RcAddBalsa" on this form's UniqueID.
        ''' </summary>
        Private Sub CreateFrmBalsa(MenuUID As String)
            Try
                Dim MenuUIDSrv As String = String.Format("{0}_RcAddBalsa", SBOForm.UniqueID)
                If MenuUID = MenuUIDSrv Then
                    Dim oForm = New AGLCTeBal()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Needs _ItemGridBalsa to exist; errors while reading the row or opening AGLCTeBal go to
        ''' the status bar.
        ''' </summary>
        Private Sub LoadFrmBalsa(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridBalsa.UniqueID Then
                Try
                    Dim Code As String = _DtBalsa.GetValue("Code", pVal.Row).ToString().Trim()
                    Dim oForm = New AGLCTeBal()
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
                End Try
            End If

        End Sub
#End Region

#Region "Carrega Grid de DetCont"
        ''' <summary>
        ''' Container grid, loaded in the same order: query first, then the grid build.
        ''' </summary>
        Public Sub LoadGridDetCont()
            SetDataSourceGridDetCont()
            CreateGridDetCont()
        End Sub

        Private Sub SetDataSourceGridDetCont()

            ' The table name "_DtDetCont" must stay unique among this form's DataTables.
            If _DtDetCont Is Nothing Then
                _DtDetCont = SBOForm.DataSources.DataTables.Add("_DtDetCont")
            End If

            _DtDetCont.Clear()

            If _DsIde.Size = 0 Then Return
            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridDetCont.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtDetCont.ExecuteQuery(Query)
        End Sub

        ''' <summary>
        ''' Anchored under lblDetCont. The item UID "_GridDeC" differs from the field name, so event
        ''' code must compare against _ItemGridDetCont.UniqueID rather than a literal.
        ''' </summary>
        Private Sub CreateGridDetCont()
            Dim Item As SAPbouiCOM.Item
            If _ItemGridDetCont Is Nothing Then
                Item = lblDetCont.SBOItem
                _ItemGridDetCont = SBOForm.Items.Add("_GridDeC", BoFormItemTypes.it_GRID)
                _ItemGridDetCont.Visible = True
                _ItemGridDetCont.Top = Item.Top + 20
                _ItemGridDetCont.Left = Item.Left
                _ItemGridDetCont.Height = 120
                _ItemGridDetCont.Width = Item.Width
                _ItemGridDetCont.FromPane = Item.FromPane
                _ItemGridDetCont.ToPane = Item.ToPane

                _GridDetCont = _ItemGridDetCont.Specific
                _GridDetCont.DataTable = _DtDetCont
            End If

            _GridDetCont.Columns.Item("U_nCont").TitleObject.Caption = "Identificação do Contêiner"
            _GridDetCont.Columns.Item("Code").Visible = False


            For Col As Integer = 0 To _GridDetCont.Columns.Count - 1
                _GridDetCont.Columns.Item(Col).Editable = False
            Next

            _GridDetCont.SelectionMode = BoMatrixSelect.ms_Auto
            _GridDetCont.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Opens AGLCTeDetCont only for the form's "_RcAddDetCont" menu UID.
        ''' </summary>
        Private Sub CreateFrmDetCont(MenuUID As String)
            Try
                Dim MenuUIDSrv As String = String.Format("{0}_RcAddDetCont", SBOForm.UniqueID)
                If MenuUID = MenuUIDSrv Then
                    Dim oForm = New AGLCTeDetCont()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Requires _ItemGridDetCont to exist before the first item event reaches this method.
        ''' </summary>
        Private Sub LoadFrmDetCont(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridDetCont.UniqueID Then
                Try
                    Dim Code As String = _DtDetCont.GetValue("Code", pVal.Row).ToString().Trim()
                    Dim oForm = New AGLCTeDetCont()

                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)

                End Try
            End If

        End Sub

#End Region

#Region "Carrega Grid de Ferro Envolvido"
        ''' <summary>
        ''' Involved-railway grid: the query result must provide U_CNPJ, U_cInt, U_xNome and Code
        ''' for the captions below.
        ''' </summary>
        Public Sub LoadGridFerroEnv()
            SetDataSourceGridFerroEnv()
            CreateGridFerroEnv()
        End Sub

        Private Sub SetDataSourceGridFerroEnv()

            If _DtFerroEnv Is Nothing Then
                ' Registered under the shorter name "_DtFEnv", which is the name the form's
                ' DataTables collection knows it by.
                _DtFerroEnv = SBOForm.DataSources.DataTables.Add("_DtFEnv")
            End If

            _DtFerroEnv.Clear()

            If _DsIde.Size = 0 Then Return
            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridFerroEnv.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtFerroEnv.ExecuteQuery(Query)
        End Sub

        ''' <summary>
        ''' Anchored under lblOFE with item UID "_GridFEnv".
        ''' </summary>
        Private Sub CreateGridFerroEnv()
            Dim Item As SAPbouiCOM.Item
            If _ItemGridFerroEnv Is Nothing Then
                Item = lblOFE.SBOItem
                _ItemGridFerroEnv = SBOForm.Items.Add("_GridFEnv", BoFormItemTypes.it_GRID)
                _ItemGridFerroEnv.Visible = True
                _ItemGridFerroEnv.Top = Item.Top + 20
                _ItemGridFerroEnv.Left = Item.Left
                _ItemGridFerroEnv.Height = 120
                _ItemGridFerroEnv.Width = Item.Width
                _ItemGridFerroEnv.FromPane = Item.FromPane
                _ItemGridFerroEnv.ToPane = Item.ToPane

                _GridFerroEnv = _ItemGridFerroEnv.Specific
                _GridFerroEnv.DataTable = _DtFerroEnv
            End If

            _GridFerroEnv.Columns.Item("U_CNPJ").TitleObject.Caption = "Número do CNPJ"
            _GridFerroEnv.Columns.Item("U_cInt").TitleObject.Caption = "Parceiro de negócio"
            _GridFerroEnv.Columns.Item("U_xNome").TitleObject.Caption = "Razão Social ou Nome"
            _GridFerroEnv.Columns.Item("Code").Visible = False


            For Col As Integer = 0 To _GridFerroEnv.Columns.Count - 1
                _GridFerroEnv.Columns.Item(Col).Editable = False
            Next

            _GridFerroEnv.SelectionMode = BoMatrixSelect.ms_Auto
            _GridFerroEnv.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Opens AGLCTeFEnv only for the form's "_RcAddFerroEnv" menu UID.
        ''' </summary>
        Private Sub CreateFrmFerroEnv(MenuUID As String)
            Try
                Dim MenuUIDSrv As String = String.Format("{0}_RcAddFerroEnv", SBOForm.UniqueID)
                If MenuUID = MenuUIDSrv Then
                    Dim oForm = New AGLCTeFEnv()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Requires _ItemGridFerroEnv to exist; errors are reported on the status bar.
        ''' </summary>
        Private Sub LoadFrmFerroEnv(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridFerroEnv.UniqueID Then
                Try
                    Dim Code As String = _DtFerroEnv.GetValue("Code", pVal.Row).ToString().Trim()
                    Dim oForm = New AGLCTeFEnv()

                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)

                End Try
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Acts only after the selection has taken effect (ActionSuccess), so _DsIde already holds
        ''' the new U_tpDocNf value; the before-action pass does nothing.
        ''' </summary>
        Private Sub txtTpDocNf_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtTpDocNf.et_COMBO_SELECT

            If pVal.ActionSuccess Then

                Call ValidateTpDoc()

            End If
        End Sub

        ''' <summary>
        ''' Shows exactly one document list by U_tpDocNf: its label moves to Top 94 and its grid to
        ''' Top 114 (94 + 20) with Height 300, and the other two pairs are hidden. Any other value
        ''' leaves the layout as it was. All three grid items must already exist, or the assignments
        ''' throw.
        ''' </summary>
        Private Sub ValidateTpDoc()
            Try
                ' Freezing stops redraws while several items move. Finally always unfreezes, even
                ' when an exception escapes, so the form is not left frozen.
                SBOForm.Freeze(True)
                Select Case _DsIde.GetValue("U_tpDocNf", 0).Trim
                    Case "0" ' Nota fiscal Eletrônica
                        lblONFe.SBOItem.Top = 94
                        lblONFe.SBOItem.Visible = True
                        _ItemGridInfNFe.Visible = True
                        _ItemGridInfNFe.Top = lblONFe.SBOItem.Top + 20
                        _ItemGridInfNFe.Height = 300
                        lblONF.SBOItem.Visible = False
                        _ItemGridInfNf.Visible = False
                        lblODoc.SBOItem.Visible = False
                        _ItemGridInfOutros.Visible = False
                        ' The NF-e XML button appears only for type "0", while btnDocSAP is
                        ' visible for all three types.
                        btnXmlNFe.Visible = True
                        btnDocSAP.Visible = True
                    Case "1" ' Nota fiscal Avulsa
                        lblONFe.SBOItem.Visible = False
                        _ItemGridInfNFe.Visible = False
                        lblONF.SBOItem.Top = 94
                        lblONF.SBOItem.Visible = True
                        _ItemGridInfNf.Visible = True
                        _ItemGridInfNf.Top = lblONF.SBOItem.Top + 20
                        _ItemGridInfNf.Height = 300
                        lblODoc.SBOItem.Visible = False
                        _ItemGridInfOutros.Visible = False
                        btnXmlNFe.Visible = False
                        btnDocSAP.Visible = True
                    Case "2" ' Outros documentos
                        lblONFe.SBOItem.Visible = False
                        _ItemGridInfNFe.Visible = False
                        lblONF.SBOItem.Visible = False
                        _ItemGridInfNf.Visible = False
                        lblODoc.SBOItem.Top = 94
                        lblODoc.SBOItem.Visible = True
                        _ItemGridInfOutros.Visible = True
                        _ItemGridInfOutros.Top = lblODoc.SBOItem.Top + 20
                        _ItemGridInfOutros.Height = 300
                        btnXmlNFe.Visible = False
                        btnDocSAP.Visible = True
                End Select
            Catch ex As Exception
                Throw ex
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

#Region "Carrega Grid de InfNfe"

        ''' <summary>
        ''' NF-e grid, filled and then built like the others; ValidateTpDoc later resizes it when
        ''' type "0" is selected.
        ''' </summary>
        Public Sub LoadGridInfNFe()
            SetDataSourceGridInfNFe()
            CreateGridInfNFe()
        End Sub

        Private Sub SetDataSourceGridInfNFe()

            If _DtInfNFe Is Nothing Then
                ' Created once under "_DtInfNFe" and cleared on each load, so switching documents
                ' never mixes rows.
                _DtInfNFe = SBOForm.DataSources.DataTables.Add("_DtInfNFe")
            End If

            _DtInfNFe.Clear()

            If _DsIde.Size = 0 Then Return
            ' Uses the same DocEntry/DocObjectCodeEx placeholder order as the other stored
            ' queries.
            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNFe.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfNFe.ExecuteQuery(Query)

        End Sub

        ''' <summary>
        ''' Unlike the other grids, its width comes from the form's Width minus 90 instead of the
        ''' label's width. It starts at Height 80, and ValidateTpDoc raises that to 300.
        ''' </summary>
        Private Sub CreateGridInfNFe()
            Dim Item As SAPbouiCOM.Item
            If _ItemGridInfNFe Is Nothing Then
                Item = lblONFe.SBOItem
                _ItemGridInfNFe = SBOForm.Items.Add("_GridNFe", BoFormItemTypes.it_GRID)
                _ItemGridInfNFe.Visible = True
                _ItemGridInfNFe.Top = Item.Top + 20
                _ItemGridInfNFe.Left = Item.Left
                _ItemGridInfNFe.Height = 80
                _ItemGridInfNFe.Width = Width - 90
                _ItemGridInfNFe.FromPane = Item.FromPane
                _ItemGridInfNFe.ToPane = Item.ToPane

                _GridInfNFe = _ItemGridInfNFe.Specific
                _GridInfNFe.DataTable = _DtInfNFe
            End If

            ' Captions expect the query to return U_chave, U_PIN, U_dPrev and Code.
            _GridInfNFe.Columns.Item("U_chave").TitleObject.Caption = "Chave de acesso da NF-e"
            _GridInfNFe.Columns.Item("U_PIN").TitleObject.Caption = "PIN SUFRAMA"
            _GridInfNFe.Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"
            _GridInfNFe.Columns.Item("Code").Visible = False

            For Col As Integer = 0 To _GridInfNFe.Columns.Count - 1
                _GridInfNFe.Columns.Item(Col).Editable = False
            Next

            ' Single selection, unlike the ms_Auto used by the other grids, so at most one NF-e
            ' row is selected at a time.
            _GridInfNFe.SelectionMode = BoMatrixSelect.ms_Single
            _GridInfNFe.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Opens AGLCTeNFe only for the form's "_RcAddInfNFe" menu UID; errors go to the status
        ''' bar.
        ''' </summary>
        Private Sub CreateFrmInfNFe(MenuUID As String)
            Try
                Dim MenuUIDSrv As String = String.Format("{0}_RcAddInfNFe", SBOForm.UniqueID)
                If MenuUID = MenuUIDSrv Then
                    Dim oForm = New AGLCTeNFe()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Unlike the sibling handlers there is no Try here, so a bad row index or a failure while
        ''' opening AGLCTeNFe propagates to the caller.
        ''' </summary>
        Private Sub LoadFrmInfNFe(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridInfNFe.UniqueID Then
                Dim Code As String = _DtInfNFe.GetValue("Code", pVal.Row).ToString().Trim()
                Dim oForm = New AGLCTeNFe()

            End If

        End Sub

#End Region

#Region "Carrega Grid Inf Nf"
        ''' <summary>
        ''' Same fill-then-build order for the grid that ValidateTpDoc shows when type "1" is
        ''' selected.
        ''' </summary>
        Public Sub LoadGridInfNf()
            SetDataSourceGridInfNf()
            CreateGridInfNf()
        End Sub

#End Region

    End Class
End Namespace
