Imports Xunit

''' <summary>
''' Batch send: from the control panel's list of CT-es waiting to be sent, the selected CT-e,
''' entered through the identification form, goes through the add-on's sender to the SEFAZ stand-in.
''' </summary>
Public Class PanelSendTests

    ' The panel's "send the waiting CT-es" sends the rows picked with Click and Ctrl+Click on a pool
    ' thread; those two CT-es end authorised (100 with its protocol) and leave the refreshed list and
    ' the panel's count, the third stays waiting.
    <Fact>
    Public Sub ControlPanel_SendsWaitingCTe_Authorised()
        SendJobTests.Company()
        Dim app = PanelAndPrintTests.Client()
        SendJobTests.WriteSettings()
        Dim entries = {8801, 8802, 8803}.Select(Function(s)
                                                     Dim frm = SendJobTests.EnteredCTe(s)
                                                     Dim docEntry = SendJobTests.DocEntryOf(frm)
                                                     frm.SBOForm.Close()
                                                     Return docEntry
                                                 End Function).ToArray()
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CTRL")
            Dim panel = app.Forms.ActiveForm
            Dim waiting = Function() CInt("0" & panel.Items.Item("txtAE").Specific.Value)
            CType(panel.Items.Item("ddlMod").Specific, SAPbouiCOM.ComboBox).Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
            panel.Items.Item("btnUP").Click()
            Dim before = waiting()
            panel.Items.Item("btnAE").Click()
            Dim list = app.Forms.ActiveForm
            Dim grid As SAPbouiCOM.Grid = list.Items.Item("GridAvisos").Specific
            Assert.Equal(before, grid.Rows.Count)
            Dim rowOf = Function(e As Integer) Enumerable.Range(0, grid.Rows.Count).First(Function(r) CInt(grid.DataTable.GetValue("Numerador", r)) = e)
            grid.Columns.Item("Numerador").Click(rowOf(entries(0)))
            grid.Columns.Item("Numerador").Click(rowOf(entries(1)), Modifiers:=SAPbouiCOM.BoModifiersEnum.mt_CTRL)
            Assert.Equal(2, grid.Rows.SelectedRows.Count)
            list.Items.Item("btnExec").Click()
            Dim log = Function() CStr(list.Items.Item("txtLog").Specific.Value)
            Dim waited = Stopwatch.StartNew()
            While Not (log().Contains("Processamento dos documentos finalizado.") AndAlso waiting() = before - 2) AndAlso waited.Elapsed.TotalSeconds < 60
                Threading.Thread.Sleep(100)
            End While
            For Each docEntry In entries.Take(2)
                Dim ev = SendJobTests.EventsOf(docEntry, "13")
                Assert.True(ev.Length = 1, log())
                Assert.Equal(100, CInt(ev(0)("U_cStat")))
                Assert.Equal(15, CStr(ev(0)("U_nRec")).Length)
                Assert.DoesNotContain(docEntry, Enumerable.Range(0, grid.Rows.Count).Select(Function(r) CInt("0" & CStr(grid.DataTable.GetValue("Numerador", r)))))
            Next
            Assert.Empty(SendJobTests.EventsOf(entries(2), "13"))
            Assert.Equal(before - 2, waiting())
            ' With no row selected, running again sends nothing.
            Assert.Equal(0, grid.Rows.SelectedRows.Count)
            list.Items.Item("btnExec").Click()
            Assert.StartsWith("Nenhum documento foi selecionado.", app.StatusBar.LastText)
        Finally
            PanelAndPrintTests.Release(app)
        End Try
    End Sub

End Class
