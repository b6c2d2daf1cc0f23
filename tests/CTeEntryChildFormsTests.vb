Imports Norritec.CTe.Forms
Imports Xunit

''' <summary>
''' The modal screens' child forms that CTeEntryTests does not reach: the waterway barges
''' (AGLCTeBal) and the container's seals and NF-es (AGLCTeLacres, AGLCTeNFes), and the air modal's
''' dangerous goods (AGLCTePeriAereo). Each is opened from its parent's grid context menu, as the user
''' does, on an A/R invoice of CTeEntryTests whose identification is saved with that modal.
''' </summary>
Public Class CTeEntryChildFormsTests

    Private Shared Function App() As SAPbouiCOM.Application
        Return B1.Forms.Adapters.ApplicationAdapter.GetApplication()
    End Function

    Private Shared Function Row(table As String, doc As SAPbobsCOM.Documents) As DataRow
        Dim dt = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM """ & table & """ WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13' ORDER BY ""Code""", doc.DocEntry)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    Private Shared Function Grid(form As SAPbouiCOM.Form, table As String, field As String) As String
        Dim dt = form.DataSources.DataTables.Item(table)
        Return If(dt.Rows.Count = 0, "", CStr(dt.GetValue(field, 0)).Trim())
    End Function

    ''' <summary>Types into an edit text key by key, as the user does (the forms save only after a key).</summary>
    Private Shared Sub TypeInto(form As SAPbouiCOM.Form, item As String, text As String)
        DirectCast(form.Items.Item(item).Specific, SAPbouiCOM.EditText).Active = True
        App().SendKeys(text)
    End Sub

    ''' <summary>Opens the identification for the document as DocumentForm does, saves it with the modal and opens the modal screen.</summary>
    Private Shared Function OpenModal(doc As SAPbobsCOM.Documents, modal As String, ByRef ide As LORLEZAFrmCTeIde) As SAPbouiCOM.Form
        ide = New LORLEZAFrmCTeIde
        ide.Show(doc, 133)
        DirectCast(ide.SBOForm.Items.Item("txt21").Specific, SAPbouiCOM.ComboBox).Select(modal, SAPbouiCOM.BoSearchKey.psk_ByValue)
        ide.SBOForm.Items.Item("btnUP").Click()
        ide.SBOForm.Items.Item("btnModal").Click()
        Return App().Forms.ActiveForm
    End Function

    ' Waterway barges: a blank barge name is refused; a barge is saved in BALSA and listed; a
    ' double-click on the list reopens it, and its Remove (confirmed) deletes it.
    <Fact>
    Public Sub WaterwayModal_BargeSavedReopenedAndRemoved()
        Dim doc = CTeEntryTests.NewInvoice(711)
        Dim ide As LORLEZAFrmCTeIde = Nothing
        Try
            Dim aqu = OpenModal(doc, "03", ide)
            App().RightClick(aqu.UniqueID, "_GridBalsa", aqu.UniqueID & "_RcAddBalsa")
            Dim bal = App().Forms.ActiveForm
            Assert.NotEqual(aqu.UniqueID, bal.UniqueID)
            TypeInto(bal, "txt1", "  ")
            bal.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Balsas', 'Identificador da Balsa' deve ser preenchido.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_BALSA", doc))
            DirectCast(bal.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value = "Balsa Rio Negro"
            bal.Items.Item("btnUP").Click()
            bal.Close()
            Assert.Equal("Balsa Rio Negro", CStr(Row("@LORLEZA_CTE_BALSA", doc)("U_xBalsa")))
            Assert.Equal("Balsa Rio Negro", Grid(aqu, "_DtBalsa", "U_xBalsa"))

            DirectCast(aqu.Items.Item("_GridBalsa").Specific, SAPbouiCOM.Grid).Columns.Item("U_xBalsa").Click(0, DoubleClick:=True)
            bal = App().Forms.ActiveForm
            Assert.Equal("Balsa Rio Negro", DirectCast(bal.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value.Trim())
            App().MessageBoxAnswers.Enqueue(1)
            bal.Items.Item("btnDel").Click()
            Assert.Null(Row("@LORLEZA_CTE_BALSA", doc))
            Assert.Equal("", Grid(aqu, "_DtBalsa", "U_xBalsa"))
            aqu.Close()
        Finally
            ide?.SBOForm?.Close()
        End Try
    End Sub

    ' Container seals and NF-es: they can be added only once the container is saved; an NF-e
    ' without its key is refused; the seal (AQ_LACRE) and the NF-e (AQ_INFNFE) are saved with the
    ' container's Code and listed when the container is reopened from its list.
    <Fact>
    Public Sub WaterwayModal_ContainerSealsAndNFes()
        Dim doc = CTeEntryTests.NewInvoice(712)
        Dim ide As LORLEZAFrmCTeIde = Nothing
        Try
            Dim aqu = OpenModal(doc, "03", ide)
            App().RightClick(aqu.UniqueID, "_GridDeC", aqu.UniqueID & "_RcAddDetCont")
            Dim cont = App().Forms.ActiveForm
            App().RightClick(cont.UniqueID, "_GridLa", cont.UniqueID & "_RcAddLacres")
            Assert.Equal("Salve primeiro as informações dos detalhes dos contêineres.", App().StatusBar.LastText)
            Assert.Equal(cont.UniqueID, App().Forms.ActiveForm.UniqueID)
            TypeInto(cont, "txt1", "TGHU7654321")
            cont.Items.Item("btnUP").Click()
            Dim container = CStr(Row("@LORLEZA_CTE_AQ_DETCONT", doc)("Code"))

            App().RightClick(cont.UniqueID, "_GridLa", cont.UniqueID & "_RcAddLacres")
            Dim seal = App().Forms.ActiveForm
            TypeInto(seal, "txt1", "LAC-0099")
            seal.Items.Item("btnUP").Click()
            seal.Close()
            Dim saved = Row("@LORLEZA_CTE_AQ_LACRE", doc)
            Assert.Equal("LAC-0099", CStr(saved("U_nLacre")))
            Assert.Equal(container, CStr(saved("U_CodeDetCont")))

            App().RightClick(cont.UniqueID, "_GridNFes", cont.UniqueID & "_RcAddNFes")
            Dim nfe = App().Forms.ActiveForm
            TypeInto(nfe, "txt2", "1")
            nfe.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'NF-e's Contêineres', 'Chave de acesso da NF-e' deve ser preenchido.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_AQ_INFNFE", doc))
            DirectCast(nfe.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value = "35260344555666000181550010000012341000012345"
            nfe.Items.Item("btnUP").Click()
            nfe.Close()
            saved = Row("@LORLEZA_CTE_AQ_INFNFE", doc)
            Assert.Equal("35260344555666000181550010000012341000012345", CStr(saved("U_chCte")))
            Assert.Equal(container, CStr(saved("U_CodeDetCont")))

            cont.Close()

            DirectCast(aqu.Items.Item("_GridDeC").Specific, SAPbouiCOM.Grid).Columns.Item("U_nCont").Click(0, DoubleClick:=True)
            cont = App().Forms.ActiveForm
            Assert.Equal("TGHU7654321", DirectCast(cont.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value.Trim())
            Assert.Equal("LAC-0099", Grid(cont, "_DtLacres", "U_nLacre"))
            Assert.Equal("35260344555666000181550010000012341000012345", Grid(cont, "_DtNFes", "U_chCte"))
            cont.Close()
            aqu.Close()
        Finally
            ide?.SBOForm?.Close()
        End Try
    End Sub

    ' A forecast "in the period": choosing it shows the end date (hidden for a single date);
    ' without the end date the save is refused; both dates are saved, and a change made through the
    ' combo alone is saved too. A passage is reopened from its list with a double-click and removed
    ' (confirmed).
    <Fact>
    Public Sub DeliveryForecastInPeriod_PassageReopenedAndRemoved()
        Dim doc = CTeEntryTests.NewInvoice(714)
        Dim ide As New LORLEZAFrmCTeIde
        ide.Show(doc, 133)
        Try
            ide.SBOForm.Items.Item("btnUP").Click()
            ide.SBOForm.Items.Item("btnEntRet").Click()
            Dim ent = App().Forms.ActiveForm
            DirectCast(ent.Items.Item("txt29").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Dim period As SAPbouiCOM.ComboBox = ent.Items.Item("txt60").Specific
            period.Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Assert.False(ent.Items.Item("txt62").Visible)
            period.Select("4", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Assert.True(ent.Items.Item("txt62").Visible)
            DirectCast(ent.Items.Item("txt61").Specific, SAPbouiCOM.EditText).Value = "20260316"
            ent.Items.Item("btnUP").Click()
            Assert.Equal("Campo da previsão de entrega 'Data final' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_PREVENT", doc))
            DirectCast(ent.Items.Item("txt62").Specific, SAPbouiCOM.EditText).Value = "20260320"
            ent.Items.Item("btnUP").Click()
            Dim prev = Row("@LORLEZA_CTE_PREVENT", doc)
            Assert.Equal("4", CStr(prev("U_tpPer")))
            Assert.Equal(New Date(2026, 3, 20), CDate(prev("U_d2")))
            ' Changed through its combo only, the forecast is saved by the next click.
            period.Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
            ent.Items.Item("btnUP").Click()
            Assert.Equal("3", CStr(Row("@LORLEZA_CTE_PREVENT", doc)("U_tpPer")))

            App().RightClick(ent.UniqueID, "_GridPass", ent.UniqueID & "_RcAddPass")
            Dim pass = App().Forms.ActiveForm
            TypeInto(pass, "txt1", "Registro")
            pass.Items.Item("btnUP").Click()
            pass.Close()
            DirectCast(ent.Items.Item("_GridPass").Specific, SAPbouiCOM.Grid).Columns.Item("U_xPass").Click(0, DoubleClick:=True)
            pass = App().Forms.ActiveForm
            Assert.NotEqual(ent.UniqueID, pass.UniqueID)
            Assert.Equal("Registro", DirectCast(pass.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value.Trim())
            App().MessageBoxAnswers.Enqueue(1)
            pass.Items.Item("btnDel").Click()
            Assert.Null(Row("@LORLEZA_CTE_PASS", doc))
            Assert.Equal("", Grid(ent, "_DtPass", "U_xPass"))
            ent.Close()
        Finally
            ide.SBOForm?.Close()
        End Try
    End Sub

    ' Air modal, dangerous goods (ONU): a line without its number of packages is refused; filled in,
    ' it is saved in PERIAEREO and listed; reopened from the list, its ONU number is locked.
    <Fact>
    Public Sub AirModal_DangerousGoods()
        Dim doc = CTeEntryTests.NewInvoice(713)
        Dim ide As LORLEZAFrmCTeIde = Nothing
        Try
            Dim aer = OpenModal(doc, "02", ide)
            App().RightClick(aer.UniqueID, "_GridPAe", aer.UniqueID & "_RcAddPeriAereo")
            Dim peri = App().Forms.ActiveForm
            Assert.NotEqual(aer.UniqueID, peri.UniqueID)
            TypeInto(peri, "txt1", "1203")
            DirectCast(peri.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "80"
            DirectCast(peri.Items.Item("txt4").Specific, SAPbouiCOM.ComboBox).Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
            peri.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Produtos perigosos (ONU)', 'Quantidade total de volumes contendo produtos perigosos' deve ser preenchido.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_PERIAEREO", doc))
            DirectCast(peri.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value = "4"
            peri.Items.Item("btnUP").Click()
            peri.Close()
            Dim saved = Row("@LORLEZA_CTE_PERIAEREO", doc)
            Assert.Equal("1203", CStr(saved("U_nONU")))
            Assert.Equal("3", CStr(saved("U_uniAP")).Trim())
            Assert.Equal("1203", Grid(aer, "_DtPeriAereo", "U_nONU"))

            DirectCast(aer.Items.Item("_GridPAe").Specific, SAPbouiCOM.Grid).Columns.Item("U_nONU").Click(0, DoubleClick:=True)
            peri = App().Forms.ActiveForm
            Assert.Equal("80", DirectCast(peri.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value.Trim().Split(","c, "."c)(0))
            Assert.False(peri.Items.Item("txt1").Enabled)
            peri.Close()
            aer.Close()
        Finally
            ide?.SBOForm?.Close()
        End Try
    End Sub

End Class
