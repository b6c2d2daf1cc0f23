Imports SAPbobsCOM
Imports System.IO
Imports System.Web.Services.Protocols
Imports System.Text
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports SAPbouiCOM
Imports System.Web.Services
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.SEFAZInterfaces
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.Models
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.WS
Imports System.Security
Imports Norritec.CTe.WS.RetRecepcao
Imports Norritec.CTe.Layouts.RetConsReciCTe
Imports System.Xml.Serialization

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300
    ''' <summary>
    ''' Queries SEFAZ for the outcome of a batch already sent for this document. It reads the stored
    ''' receipt number, sends a consReciCTe request with the configured client certificate and picks
    ''' the protocol whose key matches chCte. It then records the result through SaveEvent and, on
    ''' status 100, rebuilds the processed XML through SaveXmlProcCTe. With CheckSefazReturn set,
    ''' statuses 103, 104 and 105 let the user query again; each "Sim" recurses with the same
    ''' arguments and saves one more event.
    ''' </summary>
    Public Shared Sub CheckCteRetRecepcao(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As ConfigCTeModel, ByRef c As SAPbobsCOM.Company, Optional CheckSefazReturn As Boolean = False)

        ' Sets the process-wide protocol list, so the SOAP call negotiates TLS 1.2 or 1.1; every
        ' later connection made by the process is affected too.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11

        Dim SQL_ConsReciCTe As String = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcao.R"), DocEntry, ObjType)
        Dim Rst_ConsReciCTe As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rst_ConsReciCTe.DoQuery(SQL_ConsReciCTe)

        ' No row means there is no receipt to query, so the method returns without calling SEFAZ
        ' or saving an event.
        If Not Rst_ConsReciCTe.EoF Then

            Dim ConsReciCTe As New Layouts.ConsReciCTe.TConsReciCTe

            With ConsReciCTe
                .versao = "3.00"
                ' The stored U_tpAmb is converted into the request enum; the same raw value also
                ' selects the endpoint and is saved with the event.
                ConvertEnum(.tpAmb, Rst_ConsReciCTe.Fields.Item("U_tpAmb").Value, Nothing, 1)
                .nRec = Rst_ConsReciCTe.Fields.Item("U_nRec").Value
            End With
            ' Serialized to UTF-8 and reloaded as an XmlDocument, so its root element can be
            ' passed to the SOAP method and its OuterXml kept as the sent XML.
            Dim XMLConsReciCTe As String = XmlHelper.Serialize(ConsReciCTe, System.Text.Encoding.UTF8)
            Dim strXmlConsReciCTe As String = XMLConsReciCTe
            Dim xmlDocConsReciCTe As XmlDocument = GetXmlDocument(strXmlConsReciCTe)
            ' The endpoint URL is chosen by service name, environment, sending state and emission
            ' type, all taken from the same row.
            Dim strUrlConsReciCTe = WSSEFAZController.GetWSSefaz("CteRetRecepcao", Rst_ConsReciCTe.Fields.Item("U_tpAmb").Value, Rst_ConsReciCTe.Fields.Item("U_UFEnv").Value, Rst_ConsReciCTe.Fields.Item("U_tpEmis").Value).URL
            Dim wsConsReciCTe As New CteRetRecepcao()
            wsConsReciCTe.Url = strUrlConsReciCTe
            wsConsReciCTe.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

            ' The SOAP header carries the state code and data version; versaoDados reuses the
            ' request's "3.00" so both stay equal.
            Dim cteCabecMsg As New RetRecepcao.cteCabecMsg
            cteCabecMsg.cUF = Rst_ConsReciCTe.Fields.Item("U_cUF").Value
            cteCabecMsg.versaoDados = ConsReciCTe.versao
            wsConsReciCTe.cteCabecMsgValue = cteCabecMsg

            Dim verAplic As String = ""
            Dim cStat As String = ""
            Dim xMotivo As String = ""
            ' These defaults stay in place when no protocol matches the key: nProt stays empty, so
            ' SaveEvent then stores an empty U_nRec and the current time instead of dhRecbto.
            Dim dhRecbto As DateTime = Now
            Dim nProt As String = ""

            Dim nodeCteRecep As System.Xml.XmlNode

            ' Blocking call; a fault from the service or from deserializing the reply propagates
            ' before anything is saved.
            nodeCteRecep = wsConsReciCTe.cteRetRecepcao(xmlDocConsReciCTe.DocumentElement)
            Dim RetConsReciCTe As TRetConsReciCTe = XmlHelper.Deserialize(GetType(TRetConsReciCTe), nodeCteRecep.OuterXml)

            ' Batch-level values are used unless a protocol for this key is found. For example,
            ' batch status 104 with a protocol for chCte at status 100 ends with cStat "100" and
            ' the protocol's reason and time.
            verAplic = RetConsReciCTe.verAplic
            cStat = RetConsReciCTe.cStat
            xMotivo = RetConsReciCTe.xMotivo
            Dim protCTeAut As Layouts.RetConsReciCTe.TProtCTeInfProt = Nothing
            If RetConsReciCTe.protCTe IsNot Nothing AndAlso RetConsReciCTe.protCTe.Length > 0 Then
                ' Linear search for the first protocol whose chCTe equals chCte exactly; entries
                ' without infProt are skipped.
                For i As Integer = 0 To RetConsReciCTe.protCTe.Length - 1
                    Dim protCTe As Layouts.RetConsReciCTe.TProtCTe = RetConsReciCTe.protCTe(i)
                    If protCTe.infProt IsNot Nothing Then
                        If protCTe.infProt.chCTe = chCte Then
                            protCTeAut = protCTe.infProt
                            Exit For
                        End If
                    End If

                Next
                If protCTeAut IsNot Nothing Then
                    verAplic = protCTeAut.verAplic
                    cStat = protCTeAut.cStat
                    xMotivo = protCTeAut.xMotivo
                    dhRecbto = protCTeAut.dhRecbto
                    If nProt IsNot Nothing Then
                        nProt = protCTeAut.nProt
                    End If
                End If

            End If

            ' Saved with sequence 1; because SaveEvent matches on type, sequence, environment,
            ' status and document, repeating the same outcome overwrites the earlier row instead
            ' of adding another.
            SaveEvent("CteRetRecepcao", ConsReciCTe.versao, 1, Rst_ConsReciCTe.Fields.Item("U_tpAmb").Value, cStat, xMotivo, nProt, dhRecbto, xmlDocConsReciCTe.OuterXml, nodeCteRecep.OuterXml, DocEntry, ObjType, c)
            ' Compared as a string; only "100" leads to building the processed XML.
            If cStat = "100" Then
                SaveXmlProcCTe(DocEntry, ObjType, c)
            End If

            If CheckSefazReturn Then
                ' Only these three statuses offer a retry; any other status ends the loop.
                If cStat = "103" Or cStat = "104" Or cStat = "105" Then
                    Dim msg As String = String.Format("SEFAZ retornou {0}-{1}. Deseja consultar novamente status?", cStat, xMotivo)
                    ' MessageBox returns the 1-based index of the pressed button, so 1 means
                    ' "Sim".
                    If SubMain.SBOApplication.MessageBox(msg, "1", "Sim", "Não", "") = 1 Then
                        CheckCteRetRecepcao(DocEntry, ObjType, chCte, Config, c, CheckSefazReturn)
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' For a document whose last send was rejected with 204, asks SEFAZ for the situation of the
    ''' access key through consSitCTe. Only when SEFAZ answers 100 is the returned protocol stored
    ''' as a "CteRecepcao" event, followed by SaveXmlProcCTe. Every other path throws.
    ''' </summary>
    Public Shared Sub CheckCteRetRecepcaoDupRej204(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As ConfigCTeModel, ByRef c As SAPbobsCOM.Company)

        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11

        Dim SQL_ConsCTe As String = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcaoDup.R"), DocEntry, ObjType)
        Dim Rst_ConsCTe As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rst_ConsCTe.DoQuery(SQL_ConsCTe)

        ' Three guards run before any web call: no row, more than one row, or a single row whose
        ' status is not 204 all throw.
        If Rst_ConsCTe.EoF Then
            Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe.")
        End If

        If Rst_ConsCTe.RecordCount > 1 Then
            Throw New Exception("CT-e já consta autorizado.")
        End If

        If Rst_ConsCTe.RecordCount = 1 Then
            ' U_cStat is compared numerically with 204 here.
            If Rst_ConsCTe.Fields.Item("U_cStat").Value <> 204 Then
                Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe.")
            End If
        End If

        Dim strVersion = "3.00"
        Dim consNfeDestSchemaVersion = "3.00"
        Dim WSConsultaCTe As New WS.CTe.v300.CteConsulta
        Dim cteCabecMsg As New Norritec.CTe.WS.CTe.v300.cteCabecMsg
        cteCabecMsg.cUF = Rst_ConsCTe.Fields.Item("U_cUF").Value
        cteCabecMsg.versaoDados = strVersion
        WSConsultaCTe.cteCabecMsgValue = cteCabecMsg
        WSConsultaCTe.Url = WSSEFAZController.GetWSSefaz("CteConsultaProtocolo", Rst_ConsCTe.Fields.Item("U_tpAmb").Value, Rst_ConsCTe.Fields.Item("U_UFEnv").Value, Rst_ConsCTe.Fields.Item("U_tpEmis").Value).URL
        WSConsultaCTe.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

        Dim tpAmb As String = Rst_ConsCTe.Fields.Item("U_tpAmb").Value
        Dim strChaveAcesso As String = Rst_ConsCTe.Fields.Item("U_chCTe").Value

        ' The request is built by string formatting, with version, environment and access key
        ' inserted as text into the consSitCTe element of the CTe namespace.
        Dim strXml As String =
            String.Format("<?xml version=""1.0"" encoding=""UTF-8"" ?>" &
                          "<consSitCTe versao=""{0}"" xmlns=""http://www.portalfiscal.inf.br/cte"">" &
                          "<tpAmb>{1}</tpAmb>" &
                          "<xServ>CONSULTAR</xServ>" &
                          "<chCTe>{2}</chCTe>" &
                          "</consSitCTe>", strVersion, tpAmb, strChaveAcesso)

        ' The UTF-8 byte round trip gives back the same string; the parsed consSitCTe root element
        ' is what gets sent and later stored as the sent XML.
        Dim msgVT() As Byte = Encoding.UTF8.GetBytes(strXml)
        Dim msg As String = Encoding.UTF8.GetString(msgVT)
        Dim xDoc As XmlDocument = New XmlDocument()
        xDoc.LoadXml(msg)
        Dim ConsCTe As XmlNode = xDoc.GetElementsByTagName("consSitCTe")(0)


        Dim resCTe = WSConsultaCTe.cteConsultaCT(ConsCTe)
        Dim RetConsNfe As TRetConsSitCTe = XmlHelper.Deserialize(GetType(TRetConsSitCTe), resCTe.OuterXml)

        Dim RetEvent_verAplic As String = ""
        Dim RetEvent_sStat As String = ""
        Dim RetEvent_cMsg As String = ""
        Dim RetEvent_dhRecbto As DateTime = Now
        Dim RetEvent_nProt As String = ""

        RetEvent_verAplic = RetConsNfe.verAplic
        RetEvent_sStat = RetConsNfe.cStat
        RetEvent_cMsg = RetConsNfe.xMotivo

        ' Any status other than 100 throws with SEFAZ's status and reason, so nothing is saved for
        ' a document that is not authorized.
        If RetConsNfe.cStat <> "100" Then
            Throw New Exception($"Nota não consta autorizada. Status atual {RetConsNfe.cStat}, Motivo {RetConsNfe.xMotivo}")
        End If

        ' Item holds the protocol; its raw Any XML is reparsed and the first verAplic, cStat,
        ' xMotivo, dhRecbto and nProt elements are read by tag name, overriding the top-level
        ' values.
        If RetConsNfe.Item IsNot Nothing Then

            If DirectCast(RetConsNfe.Item, TRetConsSitCTeProtCTe) IsNot Nothing Then
                Dim RetConsNFeProtCTe As TRetConsSitCTeProtCTe = CType(RetConsNfe.Item, TRetConsSitCTeProtCTe)

                Dim xDocProtCTe As New XmlDocument
                xDocProtCTe.LoadXml(RetConsNFeProtCTe.Any.OuterXml)

                RetEvent_verAplic = xDocProtCTe.GetElementsByTagName("verAplic")(0).InnerText
                RetEvent_sStat = xDocProtCTe.GetElementsByTagName("cStat")(0).InnerText
                RetEvent_cMsg = xDocProtCTe.GetElementsByTagName("xMotivo")(0).InnerText
                RetEvent_dhRecbto = DateTime.Parse(xDocProtCTe.GetElementsByTagName("dhRecbto")(0).InnerText)
                RetEvent_nProt = xDocProtCTe.GetElementsByTagName("nProt")(0).InnerText

                ' Stored as "CteRecepcao" with the full consultation reply as return XML;
                ' SaveXmlProcCTe later looks for protCTe inside that reply of the status 100 row.
                SaveEvent("CteRecepcao", strVersion, 1, Rst_ConsCTe.Fields.Item("U_tpAmb").Value, RetEvent_sStat, RetEvent_cMsg,
                          RetEvent_nProt, RetEvent_dhRecbto, ConsCTe.OuterXml, resCTe.OuterXml, DocEntry, ObjType, c)
                SaveXmlProcCTe(DocEntry, ObjType, c)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans the event rows the query returns for this document. The status 100 row supplies the
    ''' Code and return XML, and the status 103 row supplies the sent XML. The first CTe element of
    ''' the sent XML and the first protCTe of the return XML are wrapped in a cteProc envelope. That
    ''' envelope is written over U_XmlRet of the status 100 row. When several rows share a status,
    ''' the last one read is used.
    ''' </summary>
    Private Shared Sub SaveXmlProcCTe(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company)

        Dim SQLGetZZZ_1 As String = String.Format(QueryController.GetQuery("enviCTe.SaveXmlProcCTe.R"), DocEntry, ObjType)

        Dim Rst As SAPbobsCOM.Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
        Rst.DoQuery(SQLGetZZZ_1)
        If Not Rst.EoF Then
            Dim CodeEnviEvento As String
            Dim XmlEnvi As String
            Dim XmlOriginal As String
            Dim XmlRet As String
            While Not Rst.EoF

                If Rst.Fields.Item("U_cStat").Value = 100 Then
                    CodeEnviEvento = Rst.Fields.Item("Code").Value
                    XmlRet = Rst.Fields.Item("U_XmlRet").Value
                ElseIf Rst.Fields.Item("U_cStat").Value = 103 Then
                    XmlEnvi = Rst.Fields.Item("U_XmlEnv").Value
                End If

                Rst.MoveNext()
            End While

            Dim xmlDocEnvi As XmlDocument = GetXmlDocument(XmlEnvi)
            Dim xmlDocRet As XmlDocument = GetXmlDocument(XmlRet)

            Dim XmlSignedOriginal As String = String.Format("<?xml version=""1.0"" encoding=""UTF-8""?>" &
                                    "<cteProc versao=""3.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">" &
                                    "{0}" &
                                    "{1}" &
                                    "</cteProc>",
                                      xmlDocEnvi.GetElementsByTagName("CTe")(0).OuterXml,
                                      xmlDocRet.GetElementsByTagName("protCTe")(0).OuterXml)

            Dim Utb_CTeRetEveCte As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)
            ' If the key is not found, the envelope is dropped without error; a failed Update
            ' throws with the DI API error text.
            If Utb_CTeRetEveCte.GetByKey(CodeEnviEvento) Then
                Utb_CTeRetEveCte.UserFields.Fields.Item("U_XmlRet").Value = XmlSignedOriginal
                If Utb_CTeRetEveCte.Update <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription())
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the business checks first, then schema validation of the whole enviCTe XML, then the
    ''' modal part. Any failure is raised as an exception, so reaching the end means all three
    ''' passed.
    ''' </summary>
    Private Sub Validate(ByRef Xml As String)

        'alerta de erro para que empresas não estaduais da sp ou mg não usem as forma de emissão 7 e 8
        If _TCTe.infCte.ide.tpEmis = TCTeInfCteIdeTpEmis.Item7 Then
            Dim Estados As String = "MT,MS,SP,AP,PE,RR"

            ' A state is accepted when its code occurs in the comma-separated list; a state
            ' outside it stops emission type 7 with a message naming the allowed states.
            If Estados.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception($"Forma de emissão = 7 permitida apenas para empresas dos estados: {Estados}. Empresa deste CT-e domiciliada em {_Config.Issuer.StateSAP}.")
            End If

        End If
        If _TCTe.infCte.ide.tpEmis = TCTeInfCteIdeTpEmis.Item8 Then

            Dim Estados As String = "RS,MG,PR,AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO"

            If Estados.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception($"Forma de emissão = 8 permitida apenas para empresas dos estados: {Estados}. Empresa deste CT-e domiciliada em {_Config.Issuer.StateSAP}.")
            End If

        End If

        ' Validates against the enviCTe schema at _InfoSchemaEnviCTe.Path in the CTe namespace.
        Dim schemaHelper As New SchemaHelper(Xml, "http://www.portalfiscal.inf.br/cte", _InfoSchemaEnviCTe.Path)
        schemaHelper.Validate()

        ValidateModal(Xml)
    End Sub

    ''' <summary>
    ''' Validates the infModal block, which the main schema leaves open, against the schema of its
    ''' transport mode. Only the first CTe of the batch is examined, and only when its tpCTe matches
    ''' one of the two tested values.
    ''' </summary>
    Private Sub ValidateModal(Xml As String)
        Dim Modal As String = ""

        Try

            Dim SchemaModal As String = ""


            ' Errors from here on, including schema failures, are rethrown with the modal name
            ' prefixed; Modal is still empty if the failure happens before the Select.
            Dim enviCTe As TEnviCTe = XmlHelper.Deserialize(GetType(TEnviCTe), Xml)

            'se for CT-e normal
            If enviCTe.CTe(0).infCte.ide.tpCTe = TTpcte.Item0 OrElse enviCTe.CTe(0).infCte.ide.tpCTe = TFinCTe.Item3 Then

                Select Case enviCTe.CTe(0).infCte.ide.modal

                    Case TModTransp.Item01 'Rodoviário
                        SchemaModal = String.Format("cteModalRodoviario_v{0}.xsd", _SchemaVersion)
                        Modal = "Rodoviário"
                    Case TModTransp.Item02 'Aéreo
                        SchemaModal = String.Format("cteModalAereo_v{0}.xsd", _SchemaVersion)
                        Modal = "Aéreo"
                    Case TModTransp.Item03 'Aquaviário
                        SchemaModal = String.Format("cteModalAquaviario_v{0}.xsd", _SchemaVersion)
                        Modal = "Aquaviário"
                    Case TModTransp.Item04 'Ferroviário
                        SchemaModal = String.Format("cteModalFerroviario_v{0}.xsd", _SchemaVersion)
                        Modal = "Ferroviário"
                    Case TModTransp.Item05 'Dutoviário
                        SchemaModal = String.Format("cteModalDutoviario_v{0}.xsd", _SchemaVersion)
                        Modal = "Dutoviário"
                    Case TModTransp.Item06 'MultiModal
                        SchemaModal = String.Format("cteMultiModal_v{0}.xsd", _SchemaVersion)
                        Modal = "MultiModal"
                End Select

                ' The modal schema must sit in the same folder as enviCTe_v3.00.xsd. For example,
                ' …\Schemas\enviCTe_v3.00.xsd becomes …\Schemas\cteModalRodoviario_v3.00.xsd when
                ' _SchemaVersion is "3.00" and the modal is 01.
                Dim PathSchemaModal As String = _InfoSchemaEnviCTe.Path.Replace("enviCTe_v3.00.xsd", "") & SchemaModal

                ' infCte.Item is cast to the normal-CTe block, and only the raw infModal content
                ' is validated, not the surrounding infCte.
                Dim infCTeNorm = CType(enviCTe.CTe(0).infCte.Item, Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)
                Dim XmlInfModal As String = infCTeNorm.infModal.Any.OuterXml

                Dim schemaHelper As New SchemaHelper(XmlInfModal, "http://www.portalfiscal.inf.br/cte", PathSchemaModal)
                schemaHelper.Validate()

            End If

        Catch ex As Exception
            Throw New Exception($"Ocorreu um erro ao validar o Modal '{Modal}': {ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Upserts one row in LORLEZA_CTE_RETEVECTE and returns its Code. An existing row matching
    ''' type, sequence, environment, status and document is updated; otherwise a new row is added
    ''' with the next code. Errors are written to a log file and then rethrown.
    ''' </summary>
    Shared Function SaveEvent(tpEvent As String, versao As String, nEvento As Integer, Ambiente As String, Status As String, MotivoStatus As String, Recibo As String, DataRecibo As DateTime, XmlEnvio As String, XmlRetorno As String, DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company) As String
        Try

            Dim strCode As String = String.Empty
            Dim blnIsUpdate As Boolean = False

            ' Text arguments have single quotes doubled before being formatted into the query;
            ' DocEntry and nEvento are integers and go in directly.
            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.SaveEvent.R"), EscapeSqlText(tpEvent), nEvento, EscapeSqlText(Ambiente), EscapeSqlText(Status), DocEntry, EscapeSqlText(ObjType))
            Dim Rst As SAPbobsCOM.Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
            Rst.DoQuery(Sql)
            If Not Rst.EoF Then
                strCode = Rst.Fields.Item("Code").Value
                blnIsUpdate = True
            End If

            '//Salvar na tabela
            Dim Utb_CTeRetEveCte As SAPbobsCOM.UserTable
            Utb_CTeRetEveCte = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

            If blnIsUpdate Then
                Utb_CTeRetEveCte.GetByKey(strCode)
            Else
                ' The new key is the current maximum plus one, left-padded to eight digits, e.g. a
                ' maximum of 41 gives "00000042"; Code and Name both get it.
                strCode = (UserTableController.GetMaxCode("LORLEZA_CTE_RETEVECTE") + 1).ToString.PadLeft(8, "0")
            End If

            Utb_CTeRetEveCte.Code = strCode
            Utb_CTeRetEveCte.Name = strCode
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_versaoEvento").Value = versao 'v300..
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_tpEvento").Value = tpEvent 'Atualização ou cancelamento
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_nSeqEvento").Value = nEvento 'Sequênvia de eventos
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_tpAmb").Value = Ambiente 'Ambiente de autorização 
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_cStat").Value = Status 'Codigo do status de retorno
            ' Only the first 254 characters of the reason are kept; a shorter text is stored
            ' whole.
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_xMotivo").Value = Mid(MotivoStatus, 1, 254) 'Mensagem de status de retorno
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_XmlEnv").Value = XmlEnvio
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_XmlRet").Value = XmlRetorno
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_DocEntry").Value = DocEntry
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_ObjType").Value = ObjType

            ' Without a protocol or receipt number, the stored time is the current time and
            ' DataRecibo is ignored.
            If String.IsNullOrEmpty(Recibo) Then
                Utb_CTeRetEveCte.UserFields.Fields.Item("U_nRec").Value = ""
                Utb_CTeRetEveCte.UserFields.Fields.Item("U_dhRecbto").Value = Now.ToString("yyyy-MM-ddTHH:mm:ss")
            Else
                Utb_CTeRetEveCte.UserFields.Fields.Item("U_nRec").Value = Recibo
                Utb_CTeRetEveCte.UserFields.Fields.Item("U_dhRecbto").Value = DataRecibo.ToString("yyyy-MM-ddTHH:mm:ss")
            End If
            ' Ordenador is one more than the value the query returns for the document, so updates
            ' also receive a new, higher number.
            Utb_CTeRetEveCte.UserFields.Fields.Item("U_Ordenador").Value = EnviadorCTev300.GetOrderer(DocEntry, ObjType, c)

            If blnIsUpdate Then
                If Utb_CTeRetEveCte.Update <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription())
                End If
            Else
                If Utb_CTeRetEveCte.Add <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription())
                End If
            End If

            Return strCode

        Catch ex As Exception
            CreateLog(ex.Message)
            ' The message is logged first, then the exception is rethrown so the caller still sees
            ' the failure.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote for use inside SQL string literals, e.g. d'Oeste becomes d''Oeste;
    ''' Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlText(value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes the text to a file in the temp directory whose name carries the time to the second,
    ''' overwriting a file with the same name. Every exception is swallowed, so logging never
    ''' replaces the error being reported.
    ''' </summary>
    Private Shared Sub CreateLog(text As String)
        Try
            Dim TempDir As String = UIController.GetTempDir()
            If Not String.IsNullOrEmpty(TempDir) Then
                If Directory.Exists(TempDir) Then
                    Dim nfile As String = $"{TempDir}\ErrorCTE-SaveEvent-{DateTime.Now:yyyy-MM-dd-HH-mm-ss}.txt"
                    My.Computer.FileSystem.WriteAllText(nfile, text, False, Encoding.Default)
                End If
            End If
        Catch ex As Exception
            ' Ignorar erros de criação de arquivo de log
        End Try
    End Sub

    ''' <summary>
    ''' Returns the next ordering number for a document's events. No row gives 0 + 1, so the first
    ''' event of a document gets 1.
    ''' </summary>
    Private Shared Function GetOrderer(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company) As Integer

        Dim NewOrderer As Integer = 0

        Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.GetOrderer.R"), DocEntry, ObjType)
        Dim Rst As SAPbobsCOM.Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
        Rst.DoQuery(Sql)
        If Not Rst.EoF Then
            NewOrderer = CInt(Rst.Fields.Item("Ordenador").Value)
        End If

        NewOrderer += 1

        Return NewOrderer

    End Function

    ''' <summary>
    ''' Returns U_cStat from the first row the query yields, or 0 when there is none; which send
    ''' counts as the last one depends on the query's ordering.
    ''' </summary>
    Public Shared Function GetLastStatusEnvCTe(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Integer
        'Pegar último status de envio e retorno
        Dim SQL_LastEnvCte As String = String.Format(QueryController.GetQuery("enviCTe.GetLastStatusEnvCTe.R"), DocEntry, ObjType)
        Dim Rst_LastEnvCte As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rst_LastEnvCte.DoQuery(SQL_LastEnvCte)
        If Not Rst_LastEnvCte.EoF Then
            Return Rst_LastEnvCte.Fields.Item("U_cStat").Value
        End If

        Return 0
    End Function
End Class
End Namespace
