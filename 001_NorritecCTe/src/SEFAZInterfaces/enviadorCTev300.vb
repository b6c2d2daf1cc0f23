Imports System.Net
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Models


Namespace SEFAZInterfaces

    Partial Public Class enviadorCTev300


#Region "Classes for serialization"
        'Raíz
        Private _doc As SAPbobsCOM.Documents
        Private _Config As ConfigCTeModel
        Private _TEnviCTe As TEnviCTe
        Private _TCTe As TCTe
        Private _SBOCompany As SAPbobsCOM.Company

        Private _InfoSchemaEnviCTe As InfoSchemaModel

        Private _SchemaVersion As Object = "3.00"

        Private _IndToma As String
        Private _IndIeToma As Integer
        Private _infCarga As TCTeInfCteInfCTeNormInfCarga
#End Region


#Region "Main Methods"

        ''' <summary>
        ''' Provides access to the valid document key for SEFAZ
        ''' </summary>
        Public ReadOnly Property AccesKeyCTe() As String
            Get
                ' The Id is built in LoadIde as "CTe" followed by the access key, so stripping
                ' "CTe" returns the bare key; the property only works after DataBind has created
                ' _TCTe.
                Return _TCTe.infCte.Id.Replace("CTe", "")
            End Get
        End Property

        ''' <summary>
        ''' Constructor for CTe Batch Loading
        ''' </summary>
        ''' <param name="Doc"></param>
        ''' <param name="SchemaVersion"></param>
        Public Sub New(ByRef Doc As SAPbobsCOM.Documents, ByVal SchemaVersion As String, Optional ByRef Config As ConfigCTeModel = Nothing)
            ' This sets the protocols for every ServicePointManager connection in the process, not
            ' just this sender's.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            _doc = Doc

            ' With no config supplied, the config is loaded for the document's branch
            ' (BPL_IDAssignedToInvoice).
            If Config Is Nothing Then
                Me._Config = ConfigCTeController.GetConfigCTe(_doc.BPL_IDAssignedToInvoice)
            Else
                Me._Config = Config
            End If

            ' The schema folder comes from the _SchemaVersion field, giving "<application
            ' folder>\Schemas\3.00".
            Dim SchemaFolder As String = String.Format("{0}\Schemas\{1}", My.Application.Info.DirectoryPath, _SchemaVersion)

            ' The version read from this schema info becomes the batch versao, which LoadCTe
            ' copies into infCte.
            _InfoSchemaEnviCTe = InfoSchemaController.GetInfoSchema("enviCTe", SchemaFolder)


            _TEnviCTe = New TEnviCTe
            ' The company connection is kept so that LoadIde can create and run recordsets against
            ' it.
            _SBOCompany = B1.Forms.Adapters.ApplicationAdapter.GetCompany()

            ' The whole object graph is built inside the constructor, so a new instance is ready
            ' to serialize and AccesKeyCTe is usable right away.
            DataBind()
        End Sub

        ''' <summary>
        ''' Load the entire object table. Run previous to serialization.
        ''' </summary>
        Private Sub DataBind()

            ' The order matters: LoadCTe copies the versao set by LoadEnviCTe, and LoadIde writes
            ' into the infCte that LoadCTe creates.
            LoadEnviCTe()

            LoadCTe()

            LoadIde()

            LoadCompl()

            LoadEmi()

            LoadRem()

            LoadExped()

            LoadReceb()

            LoadDest()
            ' This runs after LoadIde and LoadDest because it reads _IndToma, _IndIeToma and the
            ' rem, exped, receb, dest and ide nodes on infCte.
            LoadIndIeToma()

            LoadComp()

            LoadICMS()

            LoadICMS_UFDEST()

            LoadAutXML()

            LoadInfCTeSupl()

        End Sub

        Private Sub LoadIndIeToma()

            ' With -1 the indicator is derived from the IE of the party selected by _IndToma. The
            ' codes are 0 rem, 1 exped, 2 receb, 3 dest and 4 the Toma4 object in ide.Item. An
            ' absent party leaves Ie empty.
            If (_IndIeToma = "-1") Then

                Dim Ie As String = ""

                Select Case _IndToma
                    Case "0"
                        If Not (_TCTe.infCte.[rem] Is Nothing) Then
                            Ie = _TCTe.infCte.[rem].IE
                        End If
                    Case "1"
                        If Not (_TCTe.infCte.exped Is Nothing) Then
                            Ie = _TCTe.infCte.exped.IE
                        End If
                    Case "2"
                        If Not (_TCTe.infCte.receb Is Nothing) Then
                            Ie = _TCTe.infCte.receb.IE
                        End If
                    Case "3"
                        If Not (_TCTe.infCte.dest Is Nothing) Then
                            Ie = _TCTe.infCte.dest.IE
                        End If
                    Case "4"
                        ' For code 4, ide.Item must hold the TCTeInfCteIdeToma4 that LoadIde puts
                        ' there through LoadToma4, because a Toma3 here would make this conversion
                        ' fail.
                        Dim IdeToma4 As TCTeInfCteIdeToma4 = _TCTe.infCte.ide.Item
                        Ie = IdeToma4.IE
                End Select


                ' An empty IE maps to Item9, "ISENTO" or "ISENTA" maps to Item2, and any other
                ' value maps to Item1.
                If String.IsNullOrEmpty(Ie) Then
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item9
                ElseIf Ie = "ISENTO" Or Ie = "ISENTA" Then
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item2
                Else
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item1
                End If

            Else

                ' Only 1, 2 and 9 are mapped; any other stored value leaves indIEToma at whatever
                ' it already holds.
                Select Case _IndIeToma
                    Case "1"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item1
                    Case "2"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item2
                    Case "9"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item9
                End Select


            End If

        End Sub

#End Region

#Region "Loading methods"

        ''' <summary>
        ''' Set Properties on TEnviCTe Object 
        ''' </summary>
        Private Sub LoadEnviCTe()

            ' The batch id is the 14-digit local timestamp followed by a literal "0", making 15
            ' characters. Two batches built in the same second get the same id.
            _TEnviCTe.idLote = Now.ToString("yyyyMMddHHmmss0")
            _TEnviCTe.versao = _InfoSchemaEnviCTe.Version

        End Sub

        ''' <summary>
        ''' Load general information for serialization
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadCTe()

            _TCTe = New TCTe
            ' Each batch carries exactly this one CTe, so _TCTe and _TEnviCTe.CTe(0) are the same
            ' object.
            _TEnviCTe.CTe = {_TCTe}

            _TCTe.infCte = New TCTeInfCte
            _TCTe.infCte.versao = _TEnviCTe.versao

        End Sub


        ''' <summary>
        ''' Adds CTe Identification data
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadIde()

            ' The stored query is filled with DocEntry as {0} and DocObjectCodeEx as {1}.
            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadIde.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rsIde As SAPbobsCOM.Recordset

            rsIde = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Try
            rsIde.DoQuery(sql)

            ' A missing row stops the build here, before ide or the Id exist.
            If rsIde.EoF Then Throw New Exception("CT-e não Cadastrado. Rever informações antes do envio.")

            ' The time zone is required because both dhEmi and dhCont are built with it below.
            If _Config.TimeZone Is Nothing Then
                Throw New Exception("Não foi configurado um TimeZone nas configurações do CT-e.")
            End If

            Dim chCTe As String = String.Empty
            Dim cDV As String = String.Empty

            ' The key and check digit must be resolved before infCte.Id and cDV are set from them.
            SetCTeAccessKey(rsIde, chCTe, cDV)

            _TCTe.infCte.ide = New TCTeInfCteIde()

            _TCTe.infCte.Id = String.Format("CTe{0}", chCTe)

            With _TCTe.infCte.ide
                ConvertEnum(.cUF, rsIde.Fields.Item("U_cUF").Value, Nothing, 2)
                .cCT = GetStringValue(rsIde.Fields.Item("U_cCT").Value, False)
                .CFOP = GetStringValue(rsIde.Fields.Item("U_CFOP").Value, False)

                .natOp = GetStringValue(rsIde.Fields.Item("U_natOp").Value, False)
                ConvertEnum(.mod, rsIde.Fields.Item("U_mod").Value, Nothing, 2)
                .serie = GetStringValue(rsIde.Fields.Item("U_serie").Value, False)

                .nCT = GetStringValue(rsIde.Fields.Item("U_nCT").Value, False)

                .dhEmi = GetDatetimeValueWithTimeZone(rsIde.Fields.Item("U_dEmi").Value, rsIde.Fields.Item("U_hEmi").Value, _Config.TimeZone)
                ConvertEnum(.tpImp, rsIde.Fields.Item("U_tpImp").Value, Nothing, 1)
                ConvertEnum(.tpEmis, rsIde.Fields.Item("U_tpEmis").Value, Nothing, 1)
                ' cDV comes from SetCTeAccessKey, not the recordset, so it matches the key even
                ' when the key was just generated.
                .cDV = GetStringValue(cDV, False)
                ConvertEnum(.tpAmb, rsIde.Fields.Item("U_tpAmb").Value, Nothing, 1)

                ConvertEnum(.tpCTe, rsIde.Fields.Item("U_tpCTe").Value, Nothing, 1)

                ConvertEnum(.procEmi, rsIde.Fields.Item("U_procEmi").Value, Nothing, 1)

                .verProc = GetStringValue(rsIde.Fields.Item("U_verProc").Value, False)
                ' Only indGlobalizado passes its XmlSerializer Specified flag, which decides
                ' whether that optional element is written.
                ConvertEnum(.indGlobalizado, rsIde.Fields.Item("U_indGlobalizado").Value, .indGlobalizadoSpecified, 1)

                .cMunEnv = GetStringValue(rsIde.Fields.Item("U_cMunEnv").Value, False)
                .xMunEnv = GetStringValue(rsIde.Fields.Item("U_xMunEnv").Value, False)

                ConvertEnum(.UFEnv, rsIde.Fields.Item("U_UFEnv").Value, Nothing, 2)
                ConvertEnum(.modal, rsIde.Fields.Item("U_modal").Value, Nothing, 2)

                ConvertEnum(.tpServ, rsIde.Fields.Item("U_tpServ").Value, Nothing, 1)

                .cMunIni = GetStringValue(rsIde.Fields.Item("U_cMunIni").Value, False)
                .xMunIni = GetStringValue(rsIde.Fields.Item("U_xMunIni").Value, False)
                ConvertEnum(.UFIni, rsIde.Fields.Item("U_UFIni").Value, Nothing, 2)

                .cMunFim = GetStringValue(rsIde.Fields.Item("U_cMunFim").Value, False)
                .xMunFim = GetStringValue(rsIde.Fields.Item("U_xMunFim").Value, False)
                ConvertEnum(.UFFim, rsIde.Fields.Item("U_UFFim").Value, Nothing, 2)

                ConvertEnum(.retira, rsIde.Fields.Item("U_retira").Value, Nothing, 1)
                .xDetRetira = GetStringValue(rsIde.Fields.Item("U_xDetRetira").Value, False)

                .dhCont = GetDatetimeValueWithTimeZone(rsIde.Fields.Item("U_dCont").Value, rsIde.Fields.Item("U_hCont").Value, _Config.TimeZone)
                .xJust = GetStringValue(rsIde.Fields.Item("U_xJust").Value, False)

                ' The indicator is only stored here; LoadIndIeToma turns it into ide.indIEToma
                ' later.
                _IndIeToma = GetStringValue(rsIde.Fields.Item("U_indIEToma").Value, False)
            End With

            ' A taker code of "4" goes through LoadToma4, and anything else becomes a Toma3.
            ' Integer.Parse throws if U_toma is empty or not numeric.
            _IndToma = rsIde.Fields.Item("U_toma").Value

            If _IndToma = "4" Then

                LoadToma4()
            Else
                Dim Toma3 As New TCTeInfCteIdeToma3
                Toma3.toma = Integer.Parse(rsIde.Fields.Item("U_toma").Value)
                _TCTe.infCte.ide.Item = Toma3
            End If


            _TCTe.infCte.vPrest = New TCTeInfCteVPrest()

            With _TCTe.infCte.vPrest
                .vRec = GetNumericValue(rsIde.Fields.Item("U_vRec").Value, 2)
                .vTPrest = GetNumericValue(rsIde.Fields.Item("U_vTPrest").Value, 2)
            End With


            _TCTe.infCte.imp = New TCTeInfCteImp()

            With _TCTe.infCte.imp
                .vTotTrib = GetNumericValue(rsIde.Fields.Item("U_vTotTrib").Value, 2, True)
                .infAdFisco = GetStringValue(rsIde.Fields.Item("U_infAdFisco").Value, False)
            End With

            ' Cargo data is prepared only when tpCTe is "0" or "3"; otherwise _infCarga stays
            ' Nothing.
            If (rsIde.Fields.Item("U_tpCTe").Value = "0" Or rsIde.Fields.Item("U_tpCTe").Value = "3") Then

                _infCarga = New TCTeInfCteInfCTeNormInfCarga
                With _infCarga
                    .vCarga = GetNumericValue(rsIde.Fields.Item("U_vCarga").Value, 2)
                    .proPred = GetStringValue(rsIde.Fields.Item("U_proPred").Value, False)
                    .xOutCat = GetStringValue(rsIde.Fields.Item("U_xOutCat").Value, False)
                    .vCargaAverb = GetNumericValue(rsIde.Fields.Item("U_vCargaAverb").Value, 2, True)
                End With

            End If

            ' LoadTipoCte receives the same open recordset, so it is called inside the Try before
            ' the release.
            LoadTipoCte(rsIde)
            Finally
                ' The COM recordset is released on every path, including the exceptions thrown
                ' above.
                Helpers.ComObjectHelper.Release(rsIde)
            End Try

        End Sub


        Private Sub SetCTeAccessKey(ByRef rsIde As SAPbobsCOM.Recordset, ByRef chCte As String, ByRef cDV As String)


            ' A key already stored on the record is reused as is, together with its check digit. A
            ' new key is generated only when U_chCTe is empty.
            chCte = rsIde.Fields.Item("U_chCTe").Value
            cDV = rsIde.Fields.Item("U_cDV").Value

            If String.IsNullOrEmpty(chCte) Then

                Dim cCT As String = rsIde.Fields.Item("U_cCT").Value
                Dim cUF As String = rsIde.Fields.Item("U_cUF").Value
                ' Only the two-digit year and month of the emission date enter the key, as "yyMM".
                Dim dEmiAA As String = CDate(rsIde.Fields.Item("U_dEmi").Value).ToString("yyMM")
                Dim [mod] As String = rsIde.Fields.Item("U_mod").Value
                Dim serie As String = rsIde.Fields.Item("U_serie").Value
                Dim nCT As String = rsIde.Fields.Item("U_nCT").Value
                Dim tpEmi As String = rsIde.Fields.Item("U_tpEmis").Value

                ' cDV is cleared and passed ByRef, so the check digit comes only from
                ' GetCTeAccessKey.
                cDV = String.Empty
                chCte = AccessKeyController.GetCTeAccessKey(cUF, dEmiAA, _Config.Issuer.CNPJ, [mod], serie, nCT, tpEmi, cCT, cDV)

                ' The new key and check digit are saved against the record's Code, so later runs
                ' take the stored branch and keep the same key.
                AccessKeyController.SaveAccessKeyOnLORLEZA_CTE_IDE(rsIde.Fields.Item("Code").Value, chCte, cDV)

            End If

        End Sub

#End Region

    End Class

End Namespace
