Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports Xunit

''' <summary>
''' The CT-e (model 57) of an A/R invoice entered through the identification form as the
''' document's "Gerenciar CT-e" button opens it, then through the sub-screens its buttons open.
''' The test's own data: the issuer (the single-branch company in São Paulo), the CT-e settings of
''' branch 1, business partners with addresses, and A/R invoices with model 57 made through the DI
''' stand-in.
''' </summary>
Public Class CTeEntryTests

    Private Shared _company As SAPbobsCOM.Company

    Private Shared Function Company() As SAPbobsCOM.Company
        ' The culture the add-on's SubMain sets for the client's thread.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        If _company IsNot Nothing Then Return _company
        Dim c = AddOnDatabase.Prepare()
        ' The issuer as the single-branch company (OADM, ADM1), the same as the other CT-e tests use.
        Sql("DELETE FROM ""OCNT"" WHERE ""AbsId"" IN (8001, 9002); INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308'), (9002, '3304557', 'RIO DE JANEIRO', 'RJ', 'BR', '3304557')")
        Sql("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"", ""U_LORLEZA_RNTRC"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111', '12345678')")
        Sql("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', 'Centro', '01001000', '8001', 'SP', 'BR')")
        Sql("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" = 8057; INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8057, '57', 'CT-e')")
        Sql("DELETE FROM ""OCFP"" WHERE ""Code"" = '5353'; INSERT INTO ""OCFP"" (""AbsEntry"", ""Code"", ""Descrip"") VALUES (8001, '5353', 'Prestação de serviço de transporte')")
        Sql("DELETE FROM ""OSTT"" WHERE ""AbsId"" = 9110; INSERT INTO ""OSTT"" (""AbsId"", ""Name"") VALUES (9110, 'ICMS')")
        Sql("DELETE FROM ""OEXD"" WHERE ""ExpnsCode"" = 901; INSERT INTO ""OEXD"" (""ExpnsCode"", ""ExpnsName"") VALUES (901, 'Pedágio')")
        Sql("INSERT INTO ""OCRD"" (""CardCode"", ""CardName"", ""BillToDef"", ""ShipToDef"") VALUES ('CTE-TOMA', 'Cliente Tomador SA', 'COBR', 'ENTR'), ('CTE-DEST', 'Destinatário Ltda', 'COBR', 'ENTR')")
        Sql("INSERT INTO ""CRD1"" (""CardCode"", ""Address"", ""AdresType"", ""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""City"", ""County"", ""State"", ""Country"") VALUES " &
            "('CTE-TOMA', 'COBR', 'B', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR'), " &
            "('CTE-TOMA', 'ENTR', 'S', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR'), " &
            "('CTE-DEST', 'COBR', 'B', 'Rua do Ouvidor', '50', 'Centro', '20040030', 'Rio de Janeiro', '9002', 'RJ', 'BR'), " &
            "('CTE-DEST', 'ENTR', 'S', 'Rua do Ouvidor', '50', 'Centro', '20040030', 'Rio de Janeiro', '9002', 'RJ', 'BR')")
        Sql("INSERT INTO ""CRD7"" (""CardCode"", ""Address"", ""AddrType"", ""TaxId0"", ""TaxId1"") VALUES ('CTE-TOMA', '', 'S', '22.333.444/0001-55', '123456789012'), ('CTE-DEST', '', 'S', '44.555.666/0001-81', 'ISENTO')")

        ' The freight item's NCM and its IBPT rates for SP, as the IBPT import leaves them.
        Sql("DELETE FROM ""ONCM"" WHERE ""AbsEntry"" = 9201; INSERT INTO ""ONCM"" (""AbsEntry"", ""NcmCode"") VALUES (9201, '99887766')")
        Sql("DELETE FROM ""OITM"" WHERE ""ItemCode"" = 'FRETE'; INSERT INTO ""OITM"" (""ItemCode"", ""ItemName"", ""NCMCode"") VALUES ('FRETE', 'Frete', 9201)")
        Dim ibpt = UserTableController.GetUserTable("@LORLEZA_IBPT")
        If Scalar("SELECT ""Code"" FROM ""@LORLEZA_IBPT"" WHERE ""U_NCM_NBS"" = '99887766'") Is Nothing Then
            ibpt.Code = (UserTableController.GetMaxCode("LORLEZA_IBPT") + 1).ToString().PadLeft(8, "0"c)
            ibpt.Name = ibpt.Code
            ibpt.UserFields.Fields.Item("U_NCM_NBS").Value = "99887766"
            ibpt.UserFields.Fields.Item("U_UF").Value = "SP"
            ibpt.UserFields.Fields.Item("U_AliqNac").Value = 10
            ibpt.UserFields.Fields.Item("U_AliqEst").Value = 5
            Assert.Equal(0, ibpt.Add())
        End If
        ' The database credentials as AGLBDConfig stores them (the direct-access queries need them).
        Sql("UPDATE ""@LORLEZA_CTE_VS"" SET ""U_UserBD"" = 'postgres', ""U_PassBD"" = @p0 WHERE ""Code"" = '1'",
            New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.PassBD).Crypt("#NULO#"))
        ' The branch's CT-e settings, written as the settings form (AGLCTeConf.UpdateConfig) writes
        ' them: one row of @LORLEZA_CTE_CONFIG keyed by the branch, homologation environment.
        Dim config = UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Dim isUpdate = config.GetByKey("1")
        config.Code = "1"
        config.Name = "1"
        For Each f In {"U_AmbienteCTe=2", "U_Modal=01", "U_Fuso=-60", "U_SemValidar=N", "U_VersaoCte=2", "U_VersaoCteOs=2",
                       "U_SemExpeRece=Y", "U_SemRemetente=N", "U_EnviaPDFPN=N", "U_VlCrgAverAut=N", "U_ImpFedObs=N", "U_TelefonePN=1"}
            Dim kv = f.Split("="c)
            config.UserFields.Fields.Item(kv(0)).Value = kv(1)
        Next
        Assert.Equal(0, If(isUpdate, config.Update(), config.Add()))
        _company = c
        Return c
    End Function

    Private Shared Sub Sql(text As String, ParamArray args() As Object)
        SAPbobsCOM.CompanyDatabase.Execute(text, args)
    End Sub

    Private Shared Function Scalar(text As String, ParamArray args() As Object) As Object
        Dim dt = SAPbobsCOM.CompanyDatabase.Query(text, args)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>An A/R invoice for CTE-TOMA on branch 1, CT-e model 57: one freight line (CFOP 5353, CST 000, ICMS 12%) and a toll expense.</summary>
    Friend Shared Function NewInvoice(serial As Integer) As SAPbobsCOM.Documents
        Dim c = Company()
        ' Each test reads only the messages its own steps show.
        App().MessageBoxTexts.Clear()
        App().StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Dim doc As SAPbobsCOM.Documents = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        doc.CardCode = "CTE-TOMA"
        doc.CardName = "Cliente Tomador SA"
        doc.DocDate = New Date(2026, 3, 10)
        doc.TaxDate = doc.DocDate
        doc.BPL_IDAssignedToInvoice = 1
        doc.SequenceCode = 1
        doc.SequenceSerial = serial
        doc.SeriesString = "2"
        doc.DocTotal = 1150
        doc.Lines.ItemCode = "FRETE"
        doc.Lines.ItemDescription = "Frete peso"
        doc.Lines.LineTotal = 1000
        doc.Lines.CFOPCode = "5353"
        doc.Lines.CSTCode = "000"
        Assert.Equal(0, doc.Add())
        Dim entry = CInt(Scalar("SELECT MAX(""DocEntry"") FROM ""OINV"""))
        Sql("UPDATE ""OINV"" SET ""Model"" = 8057 WHERE ""DocEntry"" = @p0", entry)
        Sql("INSERT INTO ""INV3"" (""DocEntry"", ""LineNum"", ""ExpnsCode"", ""LineTotal"") VALUES (@p0, 0, 901, 150)", entry)
        Sql("INSERT INTO ""INV4"" (""DocEntry"", ""LineNum"", ""StaType"", ""TaxRate"", ""TaxSum"", ""BaseSum"") VALUES (@p0, 0, 9110, 12, 120, 1000)", entry)
        ' The customer's tax IDs and ship-to address as the client copies them onto the document.
        Sql("INSERT INTO ""INV12"" (""DocEntry"", ""StreetS"", ""StreetNoS"", ""BlockS"", ""ZipCodeS"", ""CountyS"", ""StateS"", ""CountryS"", ""AddrTypeS"", ""TaxId0"", ""TaxId1"") " &
            "VALUES (@p0, 'Paulista', '1000', 'Bela Vista', '01310-100', '8001', 'SP', 'BR', 'Av.', '22.333.444/0001-55', '123456789012')", entry)
        doc = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        Assert.True(doc.GetByKey(entry))
        Return doc
    End Function

    ''' <summary>Opens the identification form for the invoice as DocumentForm.OpenFrmCTe does (A/R invoice form 133).</summary>
    Private Shared Function OpenIde(doc As SAPbobsCOM.Documents) As LORLEZAFrmCTeIde
        Dim frm As New LORLEZAFrmCTeIde
        frm.Show(doc, 133)
        Return frm
    End Function

    Private Shared Function App() As SAPbouiCOM.Application
        Return B1.Forms.Adapters.ApplicationAdapter.GetApplication()
    End Function

    Private Shared Function Ide(frm As B1.Forms.Adapters.FormAdapter, field As String) As String
        Return frm.SBOForm.DataSources.DBDataSources.Item("@LORLEZA_CTE_IDE").GetValue(field, 0).Trim()
    End Function

    Private Shared Function Ds(form As SAPbouiCOM.Form, table As String, field As String) As String
        Return form.DataSources.DBDataSources.Item(table).GetValue(field, 0).Trim()
    End Function

    Private Shared Function Row(table As String, doc As SAPbobsCOM.Documents) As DataRow
        Dim dt = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM """ & table & """ WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13' ORDER BY ""Code""", doc.DocEntry)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    ''' <summary>Saves the identification with its button, as the user does; the form stays open.</summary>
    Private Shared Function SavedIde(doc As SAPbobsCOM.Documents) As LORLEZAFrmCTeIde
        Dim frm = OpenIde(doc)
        frm.SBOForm.Items.Item("btnUP").Click()
        Dim caption As String = frm.SBOForm.Items.Item("btnUP").Specific.Caption
        Assert.True(caption = "OK", String.Join(" | ", App().MessageBoxTexts))
        Return frm
    End Function

    ' Defaults from the document and the settings; saving writes IDE and COMPL with the
    ' access key; the sub-screens stay locked until then.
    <Fact>
    Public Sub Identification_DefaultsFromDocumentAndSettings_SaveWritesIdeAndComplWithKey()
        Dim doc = NewInvoice(501)
        Dim frm = OpenIde(doc)
        Try
            Assert.Equal("2", Ide(frm, "U_serie"))
            Assert.Equal("501", Ide(frm, "U_nCT"))
            Assert.Equal("57", Ide(frm, "U_mod"))
            Assert.Equal("5353", Ide(frm, "U_CFOP"))
            Assert.Equal("Prestação de serviço de transporte", Ide(frm, "U_natOp"))
            Assert.Equal("2", Ide(frm, "U_tpAmb"))
            Assert.Equal("01", Ide(frm, "U_modal"))
            Assert.Equal("3550308", Ide(frm, "U_cMunEnv"))
            Assert.Equal("35", Ide(frm, "U_cUF"))
            Assert.Equal("SP", Ide(frm, "U_UFIni"))
            Assert.Equal("150.00", Ide(frm, "U_vTotTrib"))
            Dim expected = New Date(2026, 3, 10).Add(Now.TimeOfDay).AddMinutes(-60)
            Assert.Equal(expected.ToString("yyyyMMdd"), Ide(frm, "U_dEmi"))
            Assert.Equal("Modal Rodoviário", frm.SBOForm.Items.Item("btnModal").Specific.Caption)
            ' The freight line and the toll expense became service components.
            Dim comps = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_xNome"", ""U_vComp"" FROM ""@LORLEZA_CTE_COMP"" WHERE ""U_DocEntry"" = @p0 ORDER BY ""U_nComp""", doc.DocEntry)
            Assert.Equal({"Frete peso", "Pedágio"}, comps.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            Assert.Equal(150D, CDec(comps.Rows(1)(1)))

            ' Not saved yet: the sub-screens refuse to open.
            Dim forms = App().Forms.Count
            frm.SBOForm.Items.Item("btnParNeg").Click()
            Assert.Equal(forms, App().Forms.Count)
            Assert.Null(Row("@LORLEZA_CTE_IDE", doc))

            ' An empty CFOP is refused by the validation; nothing is stored.
            Dim cfop As SAPbouiCOM.EditText = frm.SBOForm.Items.Item("txt3").Specific
            cfop.Value = ""
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Equal("Campo 'CFOP' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_IDE", doc))

            cfop.Value = "5353"
            frm.SBOForm.Items.Item("btnUP").Click()
            Dim caption As String = frm.SBOForm.Items.Item("btnUP").Specific.Caption
            Assert.True(caption = "OK", String.Join(" | ", App().MessageBoxTexts))
            Dim saved = Row("@LORLEZA_CTE_IDE", doc)
            Dim key = CStr(saved("U_chCte"))
            Assert.Equal(44, key.Length)
            Assert.Equal("35260311222333000181570020000005011" & CStr(saved("U_cCT")).Trim() & CStr(saved("U_cDV")).Trim(), key)
            Assert.Equal(AccessKeyController.GetCheckDigit(key.Substring(0, 43)).ToString(), key.Substring(43))
            Assert.Equal("manager", CStr(Row("@LORLEZA_CTE_COMPL", doc)("U_xEmi")))
            ' Saved and unchanged: the button closes the form.
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Null(frm.SBOForm)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' The taxes of every line, not only the last, make the "Outros impostos" component.
    <Fact>
    Public Sub Identification_OtherTaxesComponentSumsEveryLine()
        Dim doc = NewInvoice(524)
        Sql("UPDATE ""INV1"" SET ""VatSum"" = 60 WHERE ""DocEntry"" = @p0", doc.DocEntry)
        Sql("INSERT INTO ""INV1"" (""DocEntry"", ""LineNum"", ""ItemCode"", ""Dscription"", ""LineTotal"", ""VatSum"", ""CFOPCode"", ""CSTCode"") VALUES (@p0, 1, 'FRETE', 'Frete valor', 500, 40, '5353', '000')", doc.DocEntry)
        Assert.True(doc.GetByKey(doc.DocEntry))
        Dim frm = OpenIde(doc)
        frm.SBOForm.Close()
        Assert.Equal(100D, CDec(Scalar("SELECT ""U_vComp"" FROM ""@LORLEZA_CTE_COMP"" WHERE ""U_DocEntry"" = @p0 AND ""U_xNome"" = 'Outros impostos'", doc.DocEntry)))
    End Sub

    ' Once SEFAZ has authorised the CT-e (last status 100), saving is refused and nothing changes.
    <Fact>
    Public Sub Identification_SaveRefusedAfterAuthorisation()
        Dim doc = NewInvoice(502)
        Dim frm = SavedIde(doc)
        frm.SBOForm.Close()
        Dim ret = UserTableController.GetUserTable("@LORLEZA_CTE_RETEVECTE")
        ' As the sender stores SEFAZ's answer: the next numeric code of the table.
        ret.Code = (UserTableController.GetMaxCode("LORLEZA_CTE_RETEVECTE") + 1).ToString().PadLeft(8, "0"c)
        ret.Name = ret.Code
        ret.UserFields.Fields.Item("U_DocEntry").Value = doc.DocEntry
        ret.UserFields.Fields.Item("U_ObjType").Value = "13"
        ret.UserFields.Fields.Item("U_tpEvento").Value = "CteRecepcao"
        ret.UserFields.Fields.Item("U_cStat").Value = "100"
        Assert.Equal(0, ret.Add())
        frm = OpenIde(doc)
        Try
            Dim before = CStr(Row("@LORLEZA_CTE_IDE", doc)("U_xObs"))
            DirectCast(frm.SBOForm.Items.Item("txtObsG").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("x")
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Contains("Status não permite atualização do CT-e.", App().MessageBoxTexts)
            Assert.Equal(before, CStr(Row("@LORLEZA_CTE_IDE", doc)("U_xObs")))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' The parties. The sender comes from the document, the consignee from its business
    ' partner picked in the Choose From List; saving writes REM, DEST and the end of the route in IDE,
    ' and the screen shows them again when reopened. A consignee without CNPJ/CPF is refused.
    <Fact>
    Public Sub Parties_SenderFromDocument_ConsigneeFromPartner()
        Dim doc = NewInvoice(503)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnParNeg").Click()
            Dim pns = App().Forms.ActiveForm
            Assert.Equal("", App().StatusBar.LastText)
            Assert.Equal("22333444000155", Ds(pns, "@LORLEZA_CTE_REM", "U_CNPJ"))
            Assert.Equal("Av. Paulista", Ds(pns, "@LORLEZA_CTE_REM", "U_xLgr"))
            Assert.Equal("3550308", Ds(pns, "@LORLEZA_CTE_REM", "U_cMun"))

            DirectCast(pns.Items.Item("txt33").Specific, SAPbouiCOM.ComboBox).Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
            pns.Items.Item("btnUP").Click()
            Assert.Equal("Campo do destinatário 'CNPJ ou CPF' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_DEST", doc))

            pns.ChooseFromList("txt187", "CTE-DEST")
            pns.Items.Item("btnUP").Click()
            Dim dest = Row("@LORLEZA_CTE_DEST", doc)
            Assert.Equal("44555666000181", CStr(dest("U_CNPJ")))
            Assert.Equal("3304557", CStr(dest("U_cMun")))
            Assert.Equal("22333444000155", CStr(Row("@LORLEZA_CTE_REM", doc)("U_CNPJ")))
            Dim ideRow = Row("@LORLEZA_CTE_IDE", doc)
            Assert.Equal("3", CStr(ideRow("U_toma")))
            Assert.Equal("RJ", CStr(ideRow("U_UFFim")))
            Assert.Equal("3304557", CStr(Row("@LORLEZA_CTE_COMPL", doc)("U_destCalc")))
            pns.Close()

            frm.SBOForm.Items.Item("btnParNeg").Click()
            pns = App().Forms.ActiveForm
            Assert.Equal("CTE-DEST", Ds(pns, "@LORLEZA_CTE_DEST", "U_CardCode"))
            Assert.Equal("Destinatário Ltda", Ds(pns, "@LORLEZA_CTE_DEST", "U_xNome"))
            pns.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Components and taxes. ICMS comes from the document's taxes (CST 00, one ICMS row); a
    ' component added through the grid's context menu (AGLCTeComp) raises the total; a component
    ' without a name is refused; a double click on its row reopens it. Saving writes ICMS, COMP and
    ' IDE and the screen shows them again.
    <Fact>
    Public Sub ServicesAndTaxes_IcmsFromDocumentTaxes_ComponentAdded()
        Dim doc = NewInvoice(504)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnServImp").Click()
            Dim ser = App().Forms.ActiveForm
            Assert.Equal("00", Ds(ser, "@LORLEZA_CTE_ICMS", "U_CST"))

            App().RightClick(ser.UniqueID, "_GridComp", ser.UniqueID & "_RcAddComp")
            Dim comp = App().Forms.ActiveForm
            DirectCast(comp.Items.Item("txt262").Specific, SAPbouiCOM.EditText).Value = "3"
            Dim value As SAPbouiCOM.EditText = comp.Items.Item("txt261").Specific
            value.Value = "5"
            value.Active = True
            App().SendKeys("0")
            comp.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Componentes do valor prestação', 'Nome do componente' deve ser preenchido.", App().StatusBar.LastText)
            DirectCast(comp.Items.Item("txt260").Specific, SAPbouiCOM.EditText).Value = "Seguro"
            comp.Items.Item("btnUP").Click()
            comp.Close()
            Assert.Equal(50D, CDec(Scalar("SELECT ""U_vComp"" FROM ""@LORLEZA_CTE_COMP"" WHERE ""U_DocEntry"" = @p0 AND ""U_xNome"" = 'Seguro'", doc.DocEntry)))
            Dim comps As SAPbouiCOM.Grid = ser.Items.Item("_GridComp").Specific
            comps.Columns.Item("U_xNome").Click(Enumerable.Range(0, comps.Rows.Count).First(Function(r) CStr(comps.DataTable.GetValue("U_xNome", r)).Trim() = "Seguro"), DoubleClick:=True)
            Assert.Equal("Seguro", DirectCast(App().Forms.ActiveForm.Items.Item("txt260").Specific, SAPbouiCOM.EditText).Value.Trim())
            App().Forms.ActiveForm.Close()

            ser.Items.Item("btnUP").Click()
            Dim icms = Row("@LORLEZA_CTE_ICMS", doc)
            Assert.Equal("00", CStr(icms("U_CST")))
            Assert.Equal(1000D, CDec(icms("U_vBC")))
            Assert.Equal(12D, CDec(icms("U_pICMS")))
            Assert.Equal(120D, CDec(icms("U_vICMS")))
            Assert.Equal(1200D, CDec(Row("@LORLEZA_CTE_IDE", doc)("U_vTPrest")))
            ser.Close()

            frm.SBOForm.Items.Item("btnServImp").Click()
            ser = App().Forms.ActiveForm
            Assert.Equal(120.0, Double.Parse(Ds(ser, "@LORLEZA_CTE_ICMS", "U_vICMS"), Globalization.CultureInfo.InvariantCulture))
            ser.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Road modal (the settings' default modal 01): the RNTRC comes from the issuer; an empty
    ' RNTRC is refused; the saved RODO row is shown again when reopened.
    <Fact>
    Public Sub RoadModal_RntrcFromIssuer()
        Dim doc = NewInvoice(505)
        Sql("UPDATE ""OADM"" SET ""U_LORLEZA_RNTRC"" = '12345678'")
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnModal").Click()
            Dim rod = App().Forms.ActiveForm
            Dim rntrc As SAPbouiCOM.EditText = rod.Items.Item("txt470").Specific
            Assert.Equal("12345678", rntrc.Value.Trim())
            rntrc.Value = ""
            rod.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Informações do modal Rodoviário', 'Nº RNTRC' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_RODO", doc))
            rntrc.Value = "87654321"
            rod.Items.Item("btnUP").Click()
            Assert.Equal("87654321", CStr(Row("@LORLEZA_CTE_RODO", doc)("U_RNTRC")))

            ' A collection order (AGLCTeOcc) through the grid's context menu, its issuer from the partners.
            App().RightClick(rod.UniqueID, "_GridOcc", rod.UniqueID & "_RcAddOcc")
            Dim occ = App().Forms.ActiveForm
            occ.ChooseFromList("txt5", "CTE-DEST")
            occ.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Ordens de Coleta associados', 'Número da OCC' deve ser preenchido.", App().StatusBar.LastText)
            Fill(occ, "txt2", "321", "txt3", "20260309")
            occ.Items.Item("btnUP").Click()
            occ.Close()
            Dim order = Row("@LORLEZA_CTE_OCC", doc)
            Assert.Equal("321", CStr(order("U_nOcc")))
            Assert.Equal("44555666000181", CStr(order("U_CNPJ")))
            Assert.Equal("321", CStr(rod.DataSources.DataTables.Item("_DtOcc").GetValue("U_nOcc", 0)).Trim())
            rod.Close()

            frm.SBOForm.Items.Item("btnModal").Click()
            rod = App().Forms.ActiveForm
            Assert.Equal("87654321", DirectCast(rod.Items.Item("txt470").Specific, SAPbouiCOM.EditText).Value.Trim())
            rod.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Who may download the XML. A line added through the grid's context menu (AGLCTeAut)
    ' with both CNPJ and CPF is refused; with the CNPJ alone it is saved and listed again.
    <Fact>
    Public Sub XmlAuthorisations_AddedThroughTheGrid()
        Dim doc = NewInvoice(506)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnAutori").Click()
            Dim aut = App().Forms.ActiveForm
            App().RightClick(aut.UniqueID, "_GridAut", aut.UniqueID & "_RcAddAutXMl")
            Dim line = App().Forms.ActiveForm
            Dim cnpj As SAPbouiCOM.EditText = line.Items.Item("txt1").Specific
            Dim cpf As SAPbouiCOM.EditText = line.Items.Item("txt2").Specific
            cnpj.Value = "4455566600018"
            cnpj.Active = True
            App().SendKeys("1")
            cpf.Value = "12345678909"
            line.Items.Item("btnUP").Click()
            Assert.Equal("Preencher somente 'CPF ou CNPJ' do cadastro de 'Autorizados p/download do CT-e'.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_AUTXML", doc))
            cpf.Value = ""
            line.Items.Item("btnUP").Click()
            Assert.Equal("44555666000181", CStr(Row("@LORLEZA_CTE_AUTXML", doc)("U_CNPJ")))
            line.Close()
            Assert.Equal("44555666000181", CStr(aut.DataSources.DataTables.Item("_DtAutXml").GetValue("U_CNPJ", 0)).Trim())
            aut.Close()

            frm.SBOForm.Items.Item("btnAutori").Click()
            aut = App().Forms.ActiveForm
            Assert.Equal("44555666000181", CStr(aut.DataSources.DataTables.Item("_DtAutXml").GetValue("U_CNPJ", 0)).Trim())
            aut.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>Adds a line to a grid of the form through its context menu, types the two texts into
    ''' txt1 and txt2 of the line's form and saves it, as AGLCTeObsCont and AGLCTeObsFisco take them.</summary>
    Private Shared Function AddObservation(form As SAPbouiCOM.Form, grid As String, menu As String, field As String, text As String) As SAPbouiCOM.Form
        App().RightClick(form.UniqueID, grid, form.UniqueID & menu)
        Dim line = App().Forms.ActiveForm
        DirectCast(line.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value = field
        DirectCast(line.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Active = True
        App().SendKeys(text)
        line.Items.Item("btnUP").Click()
        Return line
    End Function

    ' Observations. The general observation is saved in COMPL; taxpayer and fiscal
    ' observations added through the grids are saved in OBSCONT/OBSFISCO; one without the field
    ' name is refused; all are shown again when the screen is reopened.
    <Fact>
    Public Sub Observations_GeneralTaxpayerAndFiscal()
        Dim doc = NewInvoice(507)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnObsCCe").Click()
            Dim obs = App().Forms.ActiveForm
            DirectCast(obs.Items.Item("txt58").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Entrega agendada")
            obs.Items.Item("btnUP").Click()
            Assert.Equal("Entrega agendada", CStr(Row("@LORLEZA_CTE_COMPL", doc)("U_xObs")))

            Dim line = AddObservation(obs, "_GridObsC", "_RcAddObsCont", "", "sem campo")
            Assert.Equal("Campo 'Identificação do campo' deve ser preenchido.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_OBSCONT", doc))
            line.Close()
            AddObservation(obs, "_GridObsC", "_RcAddObsCont", "Pedido", "PC-4711").Close()
            AddObservation(obs, "_GridObsF", "_RcAddObsFisco", "Regime", "Especial").Close()
            Assert.Equal("PC-4711", CStr(Row("@LORLEZA_CTE_OBSCONT", doc)("U_xTexto")))
            Assert.Equal("Regime", CStr(Row("@LORLEZA_CTE_OBSFISCO", doc)("U_xCampo")))
            obs.Close()

            frm.SBOForm.Items.Item("btnObsCCe").Click()
            obs = App().Forms.ActiveForm
            Assert.Equal("Entrega agendada", Ds(obs, "@LORLEZA_CTE_COMPL", "U_xObs"))
            Assert.Equal("Pedido", CStr(obs.DataSources.DataTables.Item("_DtObsC").GetValue("U_xCampo", 0)).Trim())
            Assert.Equal("Especial", CStr(obs.DataSources.DataTables.Item("_DtObsF").GetValue("U_xTexto", 0)).Trim())
            obs.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Transported documents and cargo. The cargo's predominant product is required for a
    ' normal CT-e; a cargo quantity (AGLCTeInfq, added through the grid's context menu) without its
    ' measure type is refused; both are saved (IDE, INFQ) and shown again when reopened.
    <Fact>
    Public Sub Cargo_PredominantProductAndQuantities()
        Dim doc = NewInvoice(508)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            DirectCast(fin.Items.Item("txt352").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Granel")
            fin.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Informações da carga', 'Produto predominante' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(fin.Items.Item("txt351").Specific, SAPbouiCOM.EditText).Value = "Soja"
            fin.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_IDE", doc)
            Assert.Equal("Soja", CStr(saved("U_proPred")))
            Assert.Equal("Granel", CStr(saved("U_xOutCat")))

            App().RightClick(fin.UniqueID, "_GridInfq", fin.UniqueID & "_RcAddInfq")
            Dim q = App().Forms.ActiveForm
            DirectCast(q.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("01", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(q.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "1500"
            q.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Informações das qtdes da carga', 'Tipo da Medida' deve ser preenchido.", App().StatusBar.LastText)
            DirectCast(q.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value = "PESO BRUTO"
            q.Items.Item("btnUP").Click()
            q.Close()
            Dim infq = Row("@LORLEZA_CTE_INFQ", doc)
            Assert.Equal("01", CStr(infq("U_cUnid")))
            Assert.Equal(1500D, CDec(infq("U_qCarga")))
            fin.Close()

            frm.SBOForm.Items.Item("btnFinEmi").Click()
            fin = App().Forms.ActiveForm
            Assert.Equal("Soja", Ds(fin, "@LORLEZA_CTE_IDE", "U_proPred"))
            Assert.Equal("PESO BRUTO", CStr(fin.DataSources.DataTables.Item("_DtInfq").GetValue("U_tpMed", 0)).Trim())
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Route and complementary data. Without the end municipality the save is refused;
    ' with it, IDE and COMPL rows are saved and shown again when reopened.
    <Fact>
    Public Sub RouteAndComplementaryData()
        Dim doc = NewInvoice(509)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnDadComp").Click()
            Dim dad = App().Forms.ActiveForm
            Assert.Equal("3550308", Ds(dad, "@LORLEZA_CTE_IDE", "U_cMunIni"))
            DirectCast(dad.Items.Item("txt53").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Carga seca")
            dad.Items.Item("btnUP").Click()
            Assert.Equal("Campo 'Mun. término prestação (IBGE)' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(dad.Items.Item("txt26").Specific, SAPbouiCOM.EditText).Value = "3304557"
            DirectCast(dad.Items.Item("txt27").Specific, SAPbouiCOM.EditText).Value = "RIO DE JANEIRO"
            DirectCast(dad.Items.Item("txt28").Specific, SAPbouiCOM.EditText).Value = "RJ"
            dad.Items.Item("btnUP").Click()
            Assert.Equal("3304557", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_cMunFim")))
            Assert.Equal("Carga seca", CStr(Row("@LORLEZA_CTE_COMPL", doc)("U_xCaracAd")))
            dad.Close()

            frm.SBOForm.Items.Item("btnDadComp").Click()
            dad = App().Forms.ActiveForm
            Assert.Equal("RJ", DirectCast(dad.Items.Item("txt28").Specific, SAPbouiCOM.EditText).Value.Trim())
            Assert.Equal("Carga seca", DirectCast(dad.Items.Item("txt53").Specific, SAPbouiCOM.EditText).Value.Trim())
            dad.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Delivery forecast and passages. "On the date" without a date is refused, new or stored; the forecast
    ' (PREVENT), the pick-up flag (IDE) and a passage (PASS, through AGLCTePass) are saved and shown again.
    <Fact>
    Public Sub DeliveryForecastAndPassages()
        Dim doc = NewInvoice(510)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnEntRet").Click()
            Dim ent = App().Forms.ActiveForm
            DirectCast(ent.Items.Item("txt29").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(ent.Items.Item("txt60").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(ent.Items.Item("txt72").Specific, SAPbouiCOM.EditText).Value = "Via Dutra"
            ent.Items.Item("btnUP").Click()
            Assert.Equal("Campo da previsão de entrega 'Na data' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_PREVENT", doc))
            DirectCast(ent.Items.Item("txt61").Specific, SAPbouiCOM.EditText).Value = "20260315"
            ent.Items.Item("btnUP").Click()
            Dim prev = Row("@LORLEZA_CTE_PREVENT", doc)
            Assert.Equal("1", CStr(prev("U_tpPer")))
            Assert.Equal(New Date(2026, 3, 15), CDate(prev("U_d1")))
            Assert.Equal("1", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_retira")))

            App().RightClick(ent.UniqueID, "_GridPass", ent.UniqueID & "_RcAddPass")
            Dim pass = App().Forms.ActiveForm
            DirectCast(pass.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("GRU")
            pass.Items.Item("btnUP").Click()
            pass.Close()
            Assert.Equal("GRU", CStr(Row("@LORLEZA_CTE_PASS", doc)("U_xPass")))
            ent.Close()

            frm.SBOForm.Items.Item("btnEntRet").Click()
            ent = App().Forms.ActiveForm
            Assert.Equal("20260315", Ds(ent, "@LORLEZA_CTE_PREVENT", "U_d1"))
            Assert.Equal("GRU", CStr(ent.DataSources.DataTables.Item("_DtPass").GetValue("U_xPass", 0)).Trim())
            ' Stored "without a date", the forecast's date reads back empty, so "On the date" is refused again.
            DirectCast(ent.Items.Item("txt61").Specific, SAPbouiCOM.EditText).Value = ""
            Dim period As SAPbouiCOM.ComboBox = ent.Items.Item("txt60").Specific
            period.Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
            ent.Items.Item("btnUP").Click()
            Assert.Equal("Registro atualizado com sucesso.", App().StatusBar.LastText)
            period.Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            ent.Items.Item("btnUP").Click()
            Assert.Equal("Campo da previsão de entrega 'Na data' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Equal("0", CStr(Row("@LORLEZA_CTE_PREVENT", doc)("U_tpPer")))
            Assert.Equal("", Ds(ent, "@LORLEZA_CTE_PREVENT", "U_d1"))
            ent.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Contingency data opens only for emission type 5 (FS-DA); its date, time and reason are
    ' saved in IDE and shown again.
    <Fact>
    Public Sub ContingencyData_OnlyForFsda()
        Dim doc = NewInvoice(511)
        Dim frm = SavedIde(doc)
        Try
            Dim forms = App().Forms.Count
            frm.SBOForm.Items.Item("btnCont").Click()
            Assert.Equal(forms, App().Forms.Count)

            DirectCast(frm.SBOForm.Items.Item("txt11").Specific, SAPbouiCOM.ComboBox).Select("5", SAPbouiCOM.BoSearchKey.psk_ByValue)
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Equal("5", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_tpEmis")))
            Assert.Equal("5", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_chCte")).Substring(34, 1))

            frm.SBOForm.Items.Item("btnCont").Click()
            Dim cont = App().Forms.ActiveForm
            DirectCast(cont.Items.Item("txtd31").Specific, SAPbouiCOM.EditText).Value = "20260310"
            DirectCast(cont.Items.Item("txth31").Specific, SAPbouiCOM.EditText).Value = "1015"
            DirectCast(cont.Items.Item("txt32").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Falha de comunicação com a SEFAZ")
            cont.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_IDE", doc)
            Assert.Equal(New Date(2026, 3, 10), CDate(saved("U_dCont")))
            Assert.Equal(1015, CInt(saved("U_hCont")))
            Assert.Equal("Falha de comunicação com a SEFAZ", CStr(saved("U_xJust")))
            cont.Close()

            frm.SBOForm.Items.Item("btnCont").Click()
            cont = App().Forms.ActiveForm
            Assert.Equal("Falha de comunicação com a SEFAZ", DirectCast(cont.Items.Item("txt32").Specific, SAPbouiCOM.EditText).Value.Trim())
            cont.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Railway modal: with modal 04 saved in the identification, the modal button opens the
    ' railway screen; a missing rail flow is refused; FERROV is saved, and a railway involved
    ' (AGLCTeFEnv, added through the grid's context menu, filled from the business partner) is
    ' saved in FERROENV and listed again.
    <Fact>
    Public Sub RailwayModal_WithRailwaysInvolved()
        Dim doc = NewInvoice(512)
        Dim frm = OpenIde(doc)
        Try
            DirectCast(frm.SBOForm.Items.Item("txt21").Specific, SAPbouiCOM.ComboBox).Select("04", SAPbouiCOM.BoSearchKey.psk_ByValue)
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Equal("04", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_modal")))
            frm.SBOForm.Items.Item("btnModal").Click()
            Dim fer = App().Forms.ActiveForm
            DirectCast(fer.Items.Item("txt550").Specific, SAPbouiCOM.ComboBox).Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(fer.Items.Item("txt554").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(fer.Items.Item("txt555").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(fer.Items.Item("txt553").Specific, SAPbouiCOM.EditText).Value = "800"
            fer.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Modal Ferroviário', 'Fluxo Ferroviário' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_FERROV", doc))
            DirectCast(fer.Items.Item("txt551").Specific, SAPbouiCOM.EditText).Value = "FLX-1"
            fer.Items.Item("btnUP").Click()
            Assert.Equal("FLX-1", CStr(Row("@LORLEZA_CTE_FERROV", doc)("U_fluxo")))

            App().RightClick(fer.UniqueID, "_GridFEnv", fer.UniqueID & "_RcAddFerroEnv")
            Dim env = App().Forms.ActiveForm
            Assert.NotEqual(fer.UniqueID, env.UniqueID)
            env.ChooseFromList("txt2", "CTE-DEST")
            env.Items.Item("btnUP").Click()
            env.Close()
            Dim saved = Row("@LORLEZA_CTE_FERROENV", doc)
            Assert.Equal("44555666000181", CStr(saved("U_CNPJ")))
            Assert.Equal("3304557", CStr(saved("U_cMun")))
            fer.Close()

            frm.SBOForm.Items.Item("btnModal").Click()
            fer = App().Forms.ActiveForm
            Assert.Equal("FLX-1", DirectCast(fer.Items.Item("txt551").Specific, SAPbouiCOM.EditText).Value.Trim())
            Assert.Equal("44555666000181", CStr(fer.DataSources.DataTables.Item("_DtFEnv").GetValue("U_CNPJ", 0)).Trim())
            fer.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>Chooses the modal in the identification, saves it and opens the modal screen with the modal button.</summary>
    Private Shared Function OpenModal(frm As LORLEZAFrmCTeIde, modal As String) As SAPbouiCOM.Form
        DirectCast(frm.SBOForm.Items.Item("txt21").Specific, SAPbouiCOM.ComboBox).Select(modal, SAPbouiCOM.BoSearchKey.psk_ByValue)
        frm.SBOForm.Items.Item("btnUP").Click()
        frm.SBOForm.Items.Item("btnModal").Click()
        Return App().Forms.ActiveForm
    End Function

    ' Pipeline and multimodal: each screen refuses its missing required field (start date,
    ' COTM number) and saves its row (DUTO, MULTIMODAL) once filled.
    <Fact>
    Public Sub PipelineAndMultimodal()
        Dim doc = NewInvoice(513)
        Dim frm = OpenIde(doc)
        Try
            Dim dut = OpenModal(frm, "05")
            DirectCast(dut.Items.Item("txt602").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("20260320")
            dut.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Modal Dutoviário', 'Data Início prestação serviço' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(dut.Items.Item("txt601").Specific, SAPbouiCOM.EditText).Value = "20260318"
            dut.Items.Item("btnUP").Click()
            Assert.Equal(New Date(2026, 3, 18), CDate(Row("@LORLEZA_CTE_DUTO", doc)("U_dIni")))
            dut.Close()

            Dim mul = OpenModal(frm, "06")
            DirectCast(mul.Items.Item("txt611").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            mul.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Informações do Multimodal', 'Nº COTM' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(mul.Items.Item("txt610").Specific, SAPbouiCOM.EditText).Value = "COTM-77"
            mul.Items.Item("btnUP").Click()
            Assert.Equal("COTM-77", CStr(Row("@LORLEZA_CTE_MULTIMODAL", doc)("U_COTM")))
            mul.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    Private Shared Sub ClientOfSubMain(app As SAPbouiCOM.Application)
        Dim subMain = GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True)
        subMain.GetProperty("_SBOApplication", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, app)
    End Sub

    ' NF-e of the cargo (AGLCTeNFe, added through the grid's context menu): the NF-e XML the
    ' user uploads (browser client) is refused when its key differs from the key typed, and taken
    ' with its key when none is typed; the INFNFE row keeps the XML and is listed again. A double
    ' click reopens it; a transport unit and a cargo unit of it each take the XML's two seals.
    <Fact>
    Public Sub TransportedNFe_XmlAttached()
        Dim key = "35260344555666000181550010000012341000012345"
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "cte-entry-nfe.xml")
        IO.File.WriteAllText(file, "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe" & key & """ versao=""4.00"">" &
                             "<det nItem=""1""><prod><cProd>1</cProd><CFOP>5102</CFOP></prod></det><transp><vol><qVol>2</qVol>" &
                             "<lacres><nLacre>LAC-01</nLacre></lacres><lacres><nLacre>LAC-02</nLacre></lacres></vol></transp></infNFe></NFe></nfeProc>")
        Dim doc = NewInvoice(514)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            App().RightClick(fin.UniqueID, "_GridNFe", fin.UniqueID & "_RcAddInfNFe")
            Dim nfe = App().Forms.ActiveForm
            Dim typed As SAPbouiCOM.EditText = nfe.Items.Item("txt300").Specific
            typed.Value = key.Replace("1234", "9999")
            ' The client as SubMain.Main holds it (UIController asks it for the client type), a browser client.
            ClientOfSubMain(App())
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            App().BrowserFiles.Enqueue(file)
            nfe.Items.Item("btnXml").Click()
            Assert.Equal("XML inválido. Chave de acesso do XML diferente do informado.", App().StatusBar.LastText)
            typed.Value = ""
            App().BrowserFiles.Enqueue(file)
            nfe.Items.Item("btnXml").Click()
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            ClientOfSubMain(Nothing)
            nfe.Items.Item("btnUP").Click()
            nfe.Close()
            Dim saved = Row("@LORLEZA_CTE_INFNFE", doc)
            Assert.Equal(key, CStr(saved("U_chave")))
            Assert.Contains("<CFOP>5102</CFOP>", CStr(saved("U_XML")))
            fin.Close()

            frm.SBOForm.Items.Item("btnFinEmi").Click()
            fin = App().Forms.ActiveForm
            Assert.Equal(key, CStr(fin.DataSources.DataTables.Item("_DtInfNFe").GetValue("U_chave", 0)).Trim())
            DirectCast(fin.Items.Item("_GridNFe").Specific, SAPbouiCOM.Grid).Columns.Item("U_chave").Click(0, DoubleClick:=True)
            nfe = App().Forms.ActiveForm
            Assert.Equal(key, DirectCast(nfe.Items.Item("txt300").Specific, SAPbouiCOM.EditText).Value.Trim())
            For Each unitKind In {"UT", "UC"}
                App().RightClick(nfe.UniqueID, "_Grid" & If(unitKind = "UT", "InfUT", "UC"), nfe.UniqueID & If(unitKind = "UT", "_RcAddInfUnidTransp", "_RcAddInfUnidCarga"))
                Dim unit = App().Forms.ActiveForm
                DirectCast(unit.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
                Fill(unit, "txt2", "UNID-" & unitKind)
                unit.Items.Item("btnUP").Click()
                App().MessageBoxAnswers.Enqueue(1)
                unit.Items.Item("btnLXml").Click()
                Assert.Equal("Registros importados com sucesso.", App().StatusBar.LastText)
                Dim seals = unit.DataSources.DataTables.Item("_DtLUT")
                Assert.Equal(2, seals.Rows.Count)
                Assert.Equal("LAC-02", CStr(seals.GetValue("U_nLacre", 1)).Trim())
                unit.Close()
            Next
            ' The NF-e's own cargo unit is listed in its grid and reopens on double click.
            ReopensCargoUnit(nfe, "UNID-UC")
            nfe.Close()
            fin.Close()
        Finally
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            ClientOfSubMain(Nothing)
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Waterway modal: a ship without IRIN is refused; AQUAV is saved; a container (AGLCTeDetCont)
    ' and one of its NFs (AGLCTeNFs), each added through its grid's context menu, are saved with the
    ' container's key and listed again.
    <Fact>
    Public Sub WaterwayModal_ContainerWithNF()
        Dim doc = NewInvoice(515)
        Dim frm = OpenIde(doc)
        Try
            Dim aqu = OpenModal(frm, "03")
            DirectCast(aqu.Items.Item("txt500").Specific, SAPbouiCOM.EditText).Value = "1000"
            DirectCast(aqu.Items.Item("txt501").Specific, SAPbouiCOM.EditText).Value = "250"
            DirectCast(aqu.Items.Item("txt504").Specific, SAPbouiCOM.EditText).Value = "Navio Teste"
            DirectCast(aqu.Items.Item("txt506").Specific, SAPbouiCOM.ComboBox).Select("S", SAPbouiCOM.BoSearchKey.psk_ByValue)
            aqu.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Modal Aquaviário', 'Irin do navio' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(aqu.Items.Item("txt511").Specific, SAPbouiCOM.EditText).Value = "PP1234"
            aqu.Items.Item("btnUP").Click()
            Assert.Equal("PP1234", CStr(Row("@LORLEZA_CTE_AQUAV", doc)("U_irin")))

            App().RightClick(aqu.UniqueID, "_GridDeC", aqu.UniqueID & "_RcAddDetCont")
            Dim cont = App().Forms.ActiveForm
            DirectCast(cont.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("MSCU1234567")
            cont.Items.Item("btnUP").Click()
            Dim container = Row("@LORLEZA_CTE_AQ_DETCONT", doc)
            Assert.Equal("MSCU1234567", CStr(container("U_nCont")))

            App().RightClick(cont.UniqueID, "_GridNFs", cont.UniqueID & "_RcAddNFs")
            Dim nf = App().Forms.ActiveForm
            Assert.NotEqual(cont.UniqueID, nf.UniqueID)
            DirectCast(nf.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("1")
            DirectCast(nf.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value = "4711"
            nf.Items.Item("btnUP").Click()
            nf.Close()
            Dim saved = Row("@LORLEZA_CTE_AQ_INFNF", doc)
            Assert.Equal("4711", CStr(saved("U_nDoc")))
            Assert.Equal(CStr(container("Code")), CStr(saved("U_CodeDetCont")))
            Assert.Equal("4711", CStr(cont.DataSources.DataTables.Item("_DtNFs").GetValue("U_nDoc", 0)).Trim())
            cont.Close()
            aqu.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Air modal: without the forecast delivery date the save is refused; AEREO is saved; a
    ' handling code (AGLCTeInfM, added through the grid's context menu) is saved in INFMANU.
    <Fact>
    Public Sub AirModal_WithHandlingInformation()
        Dim doc = NewInvoice(516)
        Dim frm = OpenIde(doc)
        Try
            Dim aer = OpenModal(frm, "02")
            DirectCast(aer.Items.Item("txt455").Specific, SAPbouiCOM.ComboBox).Select("G", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(aer.Items.Item("txt457").Specific, SAPbouiCOM.EditText).Value = "150"
            DirectCast(aer.Items.Item("txt458").Specific, SAPbouiCOM.EditText).Value = "100X50X30"
            aer.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Modal Aéreo', 'Data prevista da entrega' deve ser preenchido.", App().MessageBoxTexts.Last())
            DirectCast(aer.Items.Item("txt452").Specific, SAPbouiCOM.EditText).Value = "20260312"
            aer.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_AEREO", doc)
            Assert.Equal("G", CStr(saved("U_CL")))
            Assert.Equal(New Date(2026, 3, 12), CDate(saved("U_dPrevAereo")))

            App().RightClick(aer.UniqueID, "_GridInfMa", aer.UniqueID & "_RcAddInfManu")
            Dim manu = App().Forms.ActiveForm
            DirectCast(manu.Items.Item("txt3").Specific, SAPbouiCOM.ComboBox).Select("03", SAPbouiCOM.BoSearchKey.psk_ByValue)
            manu.Items.Item("btnUP").Click()
            manu.Close()
            Assert.Equal("03", CStr(Row("@LORLEZA_CTE_INFMANU", doc)("U_cInfManu")))
            Assert.Equal("03", CStr(aer.DataSources.DataTables.Item("_DtInfManu").GetValue("U_cInfManu", 0)).Trim())
            aer.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>The document window's cargo-unit grid lists the unit, and a double click on it opens the unit again.</summary>
    Private Shared Sub ReopensCargoUnit(docForm As SAPbouiCOM.Form, id As String)
        Assert.Equal(id, CStr(docForm.DataSources.DataTables.Item("_DtInfUC").GetValue("U_idUnidCarga", 0)).Trim())
        DirectCast(docForm.Items.Item("_GridUC").Specific, SAPbouiCOM.Grid).Columns.Item("U_idUnidCarga").Click(0, DoubleClick:=True)
        Dim unit = App().Forms.ActiveForm
        Assert.NotEqual(docForm.UniqueID, unit.UniqueID)
        Assert.Equal(id, DirectCast(unit.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value.Trim())
        unit.Close()
    End Sub

    ''' <summary>Sets the values of edit texts of a form, as the user types them.</summary>
    Private Shared Sub Fill(form As SAPbouiCOM.Form, ParamArray pairs() As String)
        For i = 0 To pairs.Length - 1 Step 2
            DirectCast(form.Items.Item(pairs(i)).Specific, SAPbouiCOM.EditText).Value = pairs(i + 1)
        Next
    End Sub

    ' Paper NF (model 01/04, AGLCTeNF) with a transport unit and its seal, new vehicles
    ' (AGLCTeVec) and other documents (AGLCTeOut), each added through its grid's context menu: each
    ' refuses a missing required field; filled in, they are saved and listed again.
    <Fact>
    Public Sub TransportedDocuments_NFUnitsVehiclesAndOthers()
        Dim doc = NewInvoice(517)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            App().RightClick(fin.UniqueID, "_GridNf", fin.UniqueID & "_RcAddInfNf")
            Dim nf = App().Forms.ActiveForm
            DirectCast(nf.Items.Item("txt3").Specific, SAPbouiCOM.ComboBox).Select("01", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Fill(nf, "txt4", "1", "txt5", "4711", "txt7", "0", "txt8", "0", "txt9", "0", "txt10", "0", "txt11", "900", "txt12", "900", "txt13", "5102")
            nf.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Informações de notas fiscais', 'Data de Emissão' deve ser preenchido.", App().StatusBar.LastText)
            Assert.Null(Row("@LORLEZA_CTE_INFNF", doc))
            Fill(nf, "txt6", "20260301")
            nf.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_INFNF", doc)

            ' Its transport unit (AGLCTeUT) needs an identification; the unit's seal (AGLCTeLUT) hangs on the unit.
            App().RightClick(nf.UniqueID, "_GridInfUT", nf.UniqueID & "_RcAddInfUnidTransp")
            Dim unit = App().Forms.ActiveForm
            DirectCast(unit.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            unit.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Unidades de Transporte', 'Identificação da Unidade' deve ser preenchido.", App().StatusBar.LastText)
            Fill(unit, "txt2", "ABC1D23")
            unit.Items.Item("btnUP").Click()
            Dim unitRow = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM ""@LORLEZA_CTE_INFUNIDTRAN"" WHERE ""U_CodeDoc"" = @p0", CStr(saved("Code"))).Rows(0)
            Assert.Equal("ABC1D23", CStr(unitRow("U_idUnidTransp")))
            App().RightClick(unit.UniqueID, "_GridLUT", unit.UniqueID & "_RcAddLacUnidTransp")
            Dim seal = App().Forms.ActiveForm
            DirectCast(seal.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("L-998877")
            seal.Items.Item("btnUP").Click()
            Assert.Equal("Registro atualizado com sucesso.", App().StatusBar.LastText)
            seal.Close()
            Assert.Equal("L-998877", CStr(unit.DataSources.DataTables.Item("_DtLUT").GetValue("U_nLacre", 0)).Trim())
            unit.Close()
            ' Its cargo unit (AGLCTeUC) is listed in the NF's grid and reopens on double click.
            App().RightClick(nf.UniqueID, "_GridUC", nf.UniqueID & "_RcAddInfUnidCarga")
            Dim cargo = App().Forms.ActiveForm
            DirectCast(cargo.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Fill(cargo, "txt2", "MSKU7788990")
            cargo.Items.Item("btnUP").Click()
            cargo.Close()
            ReopensCargoUnit(nf, "MSKU7788990")
            nf.Close()
            Assert.Equal("01", CStr(saved("U_mod")))
            Assert.Equal(900D, CDec(saved("U_vNF")))

            App().RightClick(fin.UniqueID, "_GridVeicN", fin.UniqueID & "_RcAddVeicNovos")
            Dim vec = App().Forms.ActiveForm
            Fill(vec, "txt2", "01", "txt3", "PRETO", "txt4", "123456", "txt5", "80000", "txt6", "1200")
            DirectCast(vec.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("A")
            vec.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Veículos transportados', 'Chassi do veículo' deve ser preenchido.", App().StatusBar.LastText)
            Fill(vec, "txt1", "9BWZZZ377VT004251")
            vec.Items.Item("btnUP").Click()
            vec.Close()
            Assert.Equal("9BWZZZ377VT004251", CStr(Row("@LORLEZA_CTE_VEICNOVOS", doc)("U_chassi")))

            ' Another kind of document (AGLCTeOut): type 99 needs its description.
            App().RightClick(fin.UniqueID, "_GridOut", fin.UniqueID & "_RcAddInfOutros")
            Dim other = App().Forms.ActiveForm
            DirectCast(other.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("99", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Fill(other, "txt3", "777")
            other.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'Outros documentos', 'Descrição quando 99-Outros' deve ser preenchido.", App().StatusBar.LastText)
            Fill(other, "txt2", "Romaneio")
            other.Items.Item("btnUP").Click()
            other.Close()
            Assert.Equal("Romaneio", CStr(Row("@LORLEZA_CTE_INFOUTROS", doc)("U_descOutros")))
            fin.Close()

            frm.SBOForm.Items.Item("btnFinEmi").Click()
            fin = App().Forms.ActiveForm
            Assert.Equal("4711", CStr(fin.DataSources.DataTables.Item("_DtInfNf").GetValue("U_nDoc", 0)).Trim())
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' ICMS for the destination state: the document's "ICMS UF Dest" tax (with the values the
    ' tax add-on keeps in INV4's user fields) fills ICMS_UFDEST and writes the DIFAL text to OBSCONT;
    ' saving stores the ICMS_UFDEST row.
    <Fact>
    Public Sub ServicesAndTaxes_IcmsForTheDestinationState()
        Dim doc = NewInvoice(518)
        For Each f In {"U_vBCUFDL", "U_pFCUFD", "U_pICUFD", "U_pICIn", "U_vFCUFDL", "U_vICUFDL", "U_vICUFRL"}
            Sql("ALTER TABLE ""INV4"" ADD COLUMN IF NOT EXISTS """ & f & """ numeric(19,6)")
        Next
        Sql("DELETE FROM ""OSTT"" WHERE ""AbsId"" = 9111; INSERT INTO ""OSTT"" (""AbsId"", ""Name"") VALUES (9111, 'ICMS UF Dest')")
        Sql("INSERT INTO ""INV4"" (""DocEntry"", ""LineNum"", ""StaType"", ""TaxRate"", ""TaxSum"", ""BaseSum"", ""U_vBCUFDL"", ""U_pFCUFD"", ""U_pICUFD"", ""U_pICIn"", ""U_vFCUFDL"", ""U_vICUFDL"", ""U_vICUFRL"") " &
            "VALUES (@p0, 0, 9111, 6, 60, 1000, 1000, 2, 18, 12, 20, 60, 0)", doc.DocEntry)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnServImp").Click()
            Dim ser = App().Forms.ActiveForm
            Assert.Equal("", App().StatusBar.LastText)
            Assert.Equal(60.0, Double.Parse(Ds(ser, "@LORLEZA_CTE_ICMS_UFDEST", "U_vICMSUFFim"), Globalization.CultureInfo.InvariantCulture))
            Assert.Equal("Valores totais do ICMS Interestadual: DIFAL da UF destino R$60,00 + FCP R$20,00; DIFAL da UF Origem R$0,00.",
                         CStr(Scalar("SELECT ""U_xTexto"" FROM ""@LORLEZA_CTE_OBSCONT"" WHERE ""U_DocEntry"" = @p0 AND ""U_xCampo"" = 'ICMS UF Dest'", doc.DocEntry)))
            ser.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_ICMS_UFDEST", doc)
            Assert.Equal(1000D, CDec(saved("U_vBCUFFim")))
            Assert.Equal(18D, CDec(saved("U_pICMSUFFim")))
            Assert.Equal(20D, CDec(saved("U_vFCPUFFim")))
            ' A base typed by hand and saved, then replaced by the document's tax picked in the zoom:
            ' OK saves the picked values.
            Dim bc As SAPbouiCOM.EditText = ser.Items.Item("txtBCUFD").Specific
            bc.Value = "90"
            bc.Active = True
            App().SendKeys("0")
            ser.Items.Item("btnUP").Click()
            Assert.Equal(900D, CDec(Row("@LORLEZA_CTE_ICMS_UFDEST", doc)("U_vBCUFFim")))
            ser.Items.Item("btnZIMP2").Click()
            Dim zoom = App().Forms.ActiveForm
            DirectCast(zoom.Items.Item("_Grid").Specific, SAPbouiCOM.Grid).Columns.Item(0).Click(0, DoubleClick:=True)
            ser.Items.Item("btnUP").Click()
            Assert.Equal(1000D, CDec(Row("@LORLEZA_CTE_ICMS_UFDEST", doc)("U_vBCUFFim")))
            ser.Close()
        Finally
            frm.SBOForm?.Close()
            For Each f In {"U_vBCUFDL", "U_pFCUFD", "U_pICUFD", "U_pICIn", "U_vFCUFDL", "U_vICUFDL", "U_vICUFRL"}
                Sql("ALTER TABLE ""INV4"" DROP COLUMN IF EXISTS """ & f & """")
            Next
        End Try
    End Sub

    ''' <summary>Attaches an NF-e XML to the cargo documents through AGLCTeNFe as a browser-client user uploads it.</summary>
    Private Shared Sub AttachNFe(fin As SAPbouiCOM.Form, xml As String)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "cte-entry-nfe-" & Guid.NewGuid().ToString("N") & ".xml")
        IO.File.WriteAllText(file, xml)
        App().RightClick(fin.UniqueID, "_GridNFe", fin.UniqueID & "_RcAddInfNFe")
        Dim nfe = App().Forms.ActiveForm
        Try
            ClientOfSubMain(App())
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            App().BrowserFiles.Enqueue(file)
            nfe.Items.Item("btnXml").Click()
        Finally
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            ClientOfSubMain(Nothing)
        End Try
        nfe.Items.Item("btnUP").Click()
        nfe.Close()
    End Sub

    ' "Importar Qtdes": the quantities come from the attached NF-e XMLs. A packaging unit
    ' without a mapping stops the import and gets an empty UN_DE_PARA row to fill; once it
    ' is mapped, INFQ gets the mapped unit with its summed quantity and the declared weight, and the
    ' cargo value and predominant product come from the products.
    <Fact>
    Public Sub CargoQuantities_ImportedFromNFeXml()
        Dim doc = NewInvoice(519)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            AttachNFe(fin, "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe35260344555666000181550010000055551000055556"" versao=""4.00"">" &
                      "<det nItem=""1""><prod><xProd>Soja em graos</xProd><CFOP>5102</CFOP><vProd>900.00</vProd></prod></det>" &
                      "<det nItem=""2""><prod><xProd>Milho</xProd><CFOP>5102</CFOP><vProd>100.00</vProd></prod></det>" &
                      "<total><ICMSTot><vNF>1000.00</vNF></ICMSTot></total>" &
                      "<transp><vol><qVol>10</qVol><esp>SACOCTE</esp><pesoB>500.000</pesoB></vol></transp></infNFe></NFe></nfeProc>")

            fin.Items.Item("btnICarga").Click()
            Assert.StartsWith("Foram encontradas unidades de medida não identificadas.", App().MessageBoxTexts.Last())
            Dim mapping = UserTableController.GetUserTable("@LORLEZA_CTE_UN_DE_PARA")
            Dim mapCode = CStr(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_UN_DE_PARA"" WHERE ""U_cUnidDe"" = 'SACOCTE'"))
            Assert.True(mapping.GetByKey(mapCode))
            mapping.UserFields.Fields.Item("U_cUnidPara").Value = "03"
            mapping.UserFields.Fields.Item("U_tpMed").Value = "SACOS"
            Assert.Equal(0, mapping.Update())

            fin.Items.Item("btnICarga").Click()
            Dim qty = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_cUnid"", ""U_tpMed"", ""U_qCarga"" FROM ""@LORLEZA_CTE_INFQ"" WHERE ""U_DocEntry"" = @p0 ORDER BY ""U_cUnid""", doc.DocEntry)
            Assert.Equal(2, qty.Rows.Count)
            Assert.Equal("Peso declarado", CStr(qty.Rows(0)("U_tpMed")))
            Assert.Equal(500D, CDec(qty.Rows(0)("U_qCarga")))
            Assert.Equal("SACOS", CStr(qty.Rows(1)("U_tpMed")))
            Assert.Equal(10D, CDec(qty.Rows(1)("U_qCarga")))
            Assert.Equal("Soja em graos", DirectCast(fin.Items.Item("txt351").Specific, SAPbouiCOM.EditText).Value.Trim())
            fin.Items.Item("btnUP").Click()
            Assert.Equal(1000D, CDec(Row("@LORLEZA_CTE_IDE", doc)("U_vCarga")))

            ' Imported again with a second NF-e whose second volume states only the net weight: the
            ' units already stored are kept and that weight is added to the others' gross weights.
            AttachNFe(fin, "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe35260344555666000181550010000055561000055560"" versao=""4.00"">" &
                      "<det nItem=""1""><prod><xProd>Soja em graos</xProd><CFOP>5102</CFOP><vProd>300.00</vProd></prod></det>" &
                      "<transp><vol><qVol>2</qVol><esp>SACOCTE</esp><pesoB>200.000</pesoB></vol>" &
                      "<vol><qVol>1</qVol><esp>SACOCTE</esp><pesoL>50.000</pesoL></vol></transp></infNFe></NFe></nfeProc>")
            fin.Items.Item("btnICarga").Click()
            Assert.Equal(750D, CDec(Scalar("SELECT ""U_qCarga"" FROM ""@LORLEZA_CTE_INFQ"" WHERE ""U_DocEntry"" = @p0 AND ""U_tpMed"" = 'Peso declarado'", doc.DocEntry)))
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Previous transport documents: an issuer (AGLCTeDAnt) without CNPJ/CPF is refused;
    ' picked from the business partners it is saved in EMIDOCANT, and one of its electronic
    ' documents (AGLCTeDAEle) in IDDOCANTELE with the issuer's key; both are listed again.
    <Fact>
    Public Sub PreviousDocuments_IssuerAndElectronicDocument()
        Dim doc = NewInvoice(520)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            App().RightClick(fin.UniqueID, "_GridEDA", fin.UniqueID & "_RcAddEmiDocAnt")
            Dim issuer = App().Forms.ActiveForm
            DirectCast(issuer.Items.Item("txt5").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Transportadora Anterior")
            issuer.Items.Item("btnUP").Click()
            Assert.Equal("Campos do 'Emissor documentos anteriores', 'CNPJ ou CPF' deve ser preenchido.", App().StatusBar.LastText)
            issuer.ChooseFromList("txtPN", "CTE-DEST")
            issuer.Items.Item("btnUP").Click()
            Dim saved = Row("@LORLEZA_CTE_EMIDOCANT", doc)
            Assert.Equal("44555666000181", CStr(saved("U_CNPJ")))
            Assert.Equal("RJ", CStr(saved("U_UF")))

            App().RightClick(issuer.UniqueID, "_GridDAE", issuer.UniqueID & "_RcAddIdDocAntEle")
            Dim ele = App().Forms.ActiveForm
            DirectCast(ele.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("33260344555666000181570010000001231000001234")
            ele.Items.Item("btnUP").Click()
            ele.Close()
            Assert.Equal(CStr(saved("Code")), CStr(Row("@LORLEZA_CTE_IDDOCANTELE", doc)("U_CodeEmissor")))
            Assert.Equal("33260344555666000181570010000001231000001234", CStr(issuer.DataSources.DataTables.Item("_DtDAE").GetValue("U_chave", 0)).Trim())
            issuer.Close()
            Assert.Equal("Destinatário Ltda", CStr(fin.DataSources.DataTables.Item("_DtEDA").GetValue("U_xNome", 0)).Trim())
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Another party pays ("4 - Outros"): without its CNPJ/CPF the save is refused; picked
    ' from the business partners, it is saved in TOMA4 with its address in ENDERTOMA.
    <Fact>
    Public Sub Parties_OtherPayerWithAddress()
        Dim doc = NewInvoice(521)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnParNeg").Click()
            Dim pns = App().Forms.ActiveForm
            DirectCast(pns.Items.Item("txt33").Specific, SAPbouiCOM.ComboBox).Select("4", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(pns.Items.Item("txtDes").Specific, SAPbouiCOM.ComboBox).Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
            pns.Items.Item("btnUP").Click()
            Assert.Equal("Campo 'CNPJ ou CPF do Tomador' deve ser preenchido.", App().MessageBoxTexts.Last())
            Assert.Null(Row("@LORLEZA_CTE_TOMA4", doc))
            pns.ChooseFromList("txtPNT", "CTE-DEST")
            pns.Items.Item("btnUP").Click()
            Dim toma = Row("@LORLEZA_CTE_TOMA4", doc)
            Assert.Equal("4", CStr(toma("U_toma")))
            Assert.Equal("44555666000181", CStr(toma("U_CNPJ")))
            Dim address = Row("@LORLEZA_CTE_ENDERTOMA", doc)
            Assert.Equal("3304557", CStr(address("U_cMun")))
            Assert.Equal("RJ", CStr(address("U_UF")))
            Assert.Null(Row("@LORLEZA_CTE_DEST", doc))
            pns.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Substitute CT-e (type 3 in the identification): the screen's substitution data needs
    ' the key of the CT-e it replaces; with it, INFCTESUB is saved.
    <Fact>
    Public Sub SubstituteCTe_NeedsTheReplacedKey()
        Dim doc = NewInvoice(522)
        Dim frm = OpenIde(doc)
        Try
            DirectCast(frm.SBOForm.Items.Item("txt14").Specific, SAPbouiCOM.ComboBox).Select("3", SAPbouiCOM.BoSearchKey.psk_ByValue)
            frm.SBOForm.Items.Item("btnUP").Click()
            Assert.Equal("3", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_tpCTe")))
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            DirectCast(fin.Items.Item("txt351").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("Soja")
            fin.Items.Item("btnUP").Click()
            Assert.Equal("Campo do cadastro de 'CT-e de Substituição', 'Chave CT-e a ser substituído' deve ser preenchido.", App().MessageBoxTexts.Last())
            Fill(fin, "txt400", "35260311222333000181570020000004991123456780")
            fin.Items.Item("btnUP").Click()
            Assert.Equal("35260311222333000181570020000004991123456780", CStr(Row("@LORLEZA_CTE_INFCTESUB", doc)("U_chCte")))
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' "Importar Doc": the customer's A/R invoices with a paper NF model (01) are listed in
    ' AGLCTeDocSAP by type and partner; the selected one becomes an INFNF row of the CT-e that points
    ' back at it. Of two NFs listed, "Remover" removes the selected one.
    <Fact>
    Public Sub SapDocumentImport_PaperNFOfTheCustomer()
        Dim source = NewInvoice(601)
        Sql("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" = 8001; INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8001, '01', 'NF modelo 1')")
        Sql("UPDATE ""OINV"" SET ""Model"" = 8001 WHERE ""DocEntry"" = @p0", source.DocEntry)
        Dim doc = NewInvoice(523)
        Dim frm = SavedIde(doc)
        Try
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            Dim fin = App().Forms.ActiveForm
            DirectCast(fin.Items.Item("txtTpDocNf").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Fill(fin, "txt351", "Soja")
            fin.Items.Item("btnUP").Click()
            Assert.Equal("1", CStr(Row("@LORLEZA_CTE_IDE", doc)("U_tpDocNf")))
            fin.Items.Item("btnDocSAP").Click()
            Dim imp = App().Forms.ActiveForm
            DirectCast(imp.Items.Item("ddlTpDoc").Specific, SAPbouiCOM.ComboBox).Select("6", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Fill(imp, "txtPN", "CTE-TOMA")
            imp.Items.Item("btnLista").Click()
            Dim listed = imp.DataSources.DataTables.Item("MyDocsSAP")
            Assert.Equal(1, listed.Rows.Count)
            Assert.Equal(source.DocEntry, CInt(listed.GetValue("Sequência Documento", 0)))
            imp.Items.Item("btnAllSel").Click()
            imp.Items.Item("btnImp").Click()
            Dim nf = Row("@LORLEZA_CTE_INFNF", doc)
            Assert.Equal("01", CStr(nf("U_mod")))
            Assert.Equal(CStr(source.DocEntry), CStr(nf("U_DocEntryOri")))
            Assert.Equal("601", CStr(nf("U_nDoc")))
            ' With a second NF listed, "Remover" removes the one selected only.
            Dim code = (UserTableController.GetMaxCode("LORLEZA_CTE_INFNF") + 1).ToString().PadLeft(8, "0"c)
            Sql("INSERT INTO ""@LORLEZA_CTE_INFNF"" (""Code"", ""Name"", ""U_DocEntry"", ""U_ObjType"", ""U_nDoc"") VALUES (@p0, @p0, @p1, '13', '602')", code, doc.DocEntry)
            fin.Close()
            frm.SBOForm.Items.Item("btnFinEmi").Click()
            fin = App().Forms.ActiveForm
            Dim grid As SAPbouiCOM.Grid = fin.Items.Item("_GridNf").Specific
            Dim picked = CStr(grid.DataTable.GetValue("U_nDoc", 0)).Trim()
            grid.Columns.Item("U_nDoc").Click(0)
            fin.Items.Item("btnRemove").Click()
            Dim left = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_nDoc"" FROM ""@LORLEZA_CTE_INFNF"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)
            Assert.Equal(1, left.Rows.Count)
            Assert.NotEqual(picked, CStr(left.Rows(0)(0)).Trim())
            fin.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

End Class
