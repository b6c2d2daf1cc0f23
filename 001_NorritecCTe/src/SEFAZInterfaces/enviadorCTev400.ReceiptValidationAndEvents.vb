' Queries SEFAZ for the outcome of a CT-e submission, checks outgoing CT-e XML against its
' schemas, and records each web-service exchange as a row in an SAP user table keyed by DocEntry
' and ObjType. The receipt check builds a consReciCTe request from the stored receipt number. It
' calls the return-reception service with the client certificate, picks the protocol matching the
' access key and passes its status, reason and protocol number to SaveEvent. A status of 100 then
' triggers SaveXmlProcCTe, which joins the stored CTe and protCTe elements into a cteProc
' document. The 204 path instead asks the situation service about the access key, and Validate
' runs the state rules, the main schema and then the modal schema in that order.
Option Explicit On
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports Norritec.CTe.WS.CTe.v400

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400

    ''' <summary>
    ''' Consulta o recibo do envio assíncrono do CTe e atualiza o documento no SAP
    ''' </summary>
    ''' <param name="DocEntry">DocEntry do documento</param>
    ''' <param name="ObjType">ObjType do documento</param>
    ''' <param name="chCte">Chave de acesso do CTe</param>
    ''' <param name="Config">Instância de ConfigCTeModel</param>
    ''' <param name="c">Conexão com o banco de dados SAP</param>
    Public Shared Sub CheckCteRetRecepcao(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As ConfigCTeModel, ByRef c As SAPbobsCOM.Company, Optional CheckSefazReturn As Boolean = False)
        ' The protocol is set on the static ServicePointManager, so it applies to every later
        ' connection in the process, not just this call.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        ' Single quotes in ObjType are doubled so the value stays inside a SQL string literal in
        ' the named query template; DocEntry is an Integer and is inserted as is.
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.CheckCteRetRecepcao.R"), DocEntry, Replace(ObjType, "'", "''"))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)

        ' With no row for the document there is no receipt to ask about, so the method returns
        ' without calling SEFAZ or saving an event.
        If rs.EoF Then Exit Sub
        ' The request carries the environment and the receipt number stored by the earlier
        ' asynchronous submission; versao is reused as versaoDados in the SOAP header.
        Dim infCTeRec As New Layouts.ConsReciCTe.TConsReciCTe With {
            .versao = "4.00",
            .tpAmb = CType(rs.Fields.Item("U_tpAmb").Value, Int32),
            .nRec = CType(rs.Fields.Item("U_nRec").Value, String)
        }
        Dim strXmlRec = XmlHelper.Serialize(infCTeRec, Encoding.UTF8)

        Dim xmlDocRec = GetXmlDocument(strXmlRec)
        '> Envio do XML de consulta de recibo para interface WS
        Dim Url As String = Controllers.WSSEFAZController.GetWSSefaz("CteRetRecepcao", rs.Fields.Item("U_tpAmb").Value, rs.Fields.Item("U_UFEnv").Value, rs.Fields.Item("U_tpEmis").Value).URL
        Dim WS As New WS.RetRecepcao.CteRetRecepcao With {
            .Url = Url
        }

        ' The certificate found by Config.NumSerieCertDig authenticates the client on the TLS
        ' connection.
        WS.ClientCertificates.Add(Controllers.ClientCDController.GetCertificate(Config.NumSerieCertDig))

        Dim cabec As New WS.RetRecepcao.cteCabecMsg With {
            .cUF = rs.Fields.Item("U_cUF").Value,
            .versaoDados = infCTeRec.versao
        }
        WS.cteCabecMsgValue = cabec

        Dim _verAplic As String = ""
        Dim _cStat As String = ""
        Dim _xMotivo As String = ""
        ' _dhRecbto starts at the current time, so an event saved without a matching protocol
        ' still carries a date.
        Dim _dhRecbto As Date = Now
        Dim _nProt As String = ""

        Dim result As XmlNode
        ' A failing call throws here, before any event is saved.
        result = WS.cteRetRecepcao(xmlDocRec.DocumentElement)

        ' The batch-level status and reason are kept as the fallback when no protocol for this
        ' access key is found.
        Dim retorno = XmlHelper.Deserialize(Of Layouts.RetConsReciCTe.TRetConsReciCTe)(result.OuterXml)
        _verAplic = retorno.verAplic
        _cStat = retorno.cStat
        _xMotivo = retorno.xMotivo

        Dim prot As Layouts.RetConsReciCTe.TProtCTeInfProt = Nothing
        If retorno.protCTe IsNot Nothing Then
            If retorno.protCTe.Length > 0 Then
                ' A receipt can cover several CT-e, so only the protCTe whose infProt.chCTe equals
                ' chCte is used; the first match wins and ends the loop.
                For protI As Integer = 0 To retorno.protCTe.Length - 1
                    Dim protCTe = retorno.protCTe(protI)
                    If protCTe.infProt IsNot Nothing AndAlso protCTe.infProt.chCTe = chCte Then
                        prot = protCTe.infProt
                        Exit For
                    End If
                Next
                If prot IsNot Nothing Then
                    _verAplic = prot.verAplic
                    _cStat = prot.cStat
                    _xMotivo = prot.xMotivo
                    _dhRecbto = prot.dhRecbto
                    If _nProt IsNot Nothing Then _nProt = prot.nProt
                End If
            End If
        End If

        ' Saved with sequence 1. SaveEvent looks for an existing row with the same type, sequence,
        ' environment, status, DocEntry and ObjType, so repeating a check that returns the same
        ' status updates that row instead of adding one.
        Dim ret = SaveEvent("CteRetRecepcao", infCTeRec.versao, 1, rs.Fields.Item("U_tpAmb").Value, _cStat, _xMotivo, _nProt, _dhRecbto, xmlDocRec.OuterXml, result.OuterXml, DocEntry, ObjType, c)
        ' Only status 100 leads to building the cteProc, which needs the row just saved.
        If _cStat = "100" Then SaveXmlProcCTe(DocEntry, ObjType, c)

        If CheckSefazReturn Then
            ' With CheckSefazReturn set, a status of 103, 104 or 105 prompts the user; choosing
            ' the first button recurses with the same arguments, so each confirmed retry calls
            ' SEFAZ and saves another event.
            If _cStat = "103" Or _cStat = "104" Or _cStat = "105" Then
                Dim Msg As String = String.Format("SEFAZ retornou {0}-{1}. Deseja consultar novamente status?", _cStat, _xMotivo)
                If SubMain.SBOApplication.MessageBox(Msg, 1, "Sim", "Não") = 1 Then
                    CheckCteRetRecepcao(DocEntry, ObjType, chCte, Config, c, CheckSefazReturn)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recovers the authorization of a CT-e whose stored status is 204 by asking the situation
    ''' service about the stored access key, and on status 100 saves the event and builds the
    ''' cteProc.
    ''' </summary>
    Public Shared Sub CheckCteRetRecepcaoDupRej204(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As ConfigCTeModel, ByRef c As SAPbobsCOM.Company)
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.CheckCteRetRecepcaoDup.R"), DocEntry, Replace(ObjType, "'", "''"))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)

        ' Only exactly one row with U_cStat 204 gets past these guards: no rows or one non-204 row
        ' throw the 204 message, and two or more rows throw the already-authorized message.
        If rs.EoF Then Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe.")
        If rs.RecordCount > 1 Then Throw New Exception("CT-e já consta autorizado.")
        If rs.RecordCount = 1 AndAlso rs.Fields.Item("U_cStat").Value <> 204 Then Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe.")

        Dim _CTeVer As String = "4.00"
        Dim _NfeVer As String = "4.00"
        Dim Url As String
        Dim sXML As String

        '> Envio do XML de consulta do recibo para interface WS
        Dim WS As New CTeConsultaV4
        Url = Controllers.WSSEFAZController.GetWSSefaz("CTeConsultaV4", rs.Fields.Item("U_tpAmb").Value, rs.Fields.Item("U_UFEnv").Value, rs.Fields.Item("U_tpEmis").Value).URL
        WS.Url = Url

        WS.ClientCertificates.Add(Controllers.ClientCDController.GetCertificate(Config.NumSerieCertDig))

        '> TpAmb
        '> Chave de acesso
        '> Serviço a consultar
        '> Versão dos dados
        sXML = ""
        Dim tpAmb As String = rs.Fields.Item("U_tpAmb").Value
        Dim chCT As String = rs.Fields.Item("U_chCTe").Value
        ' The consSitCTe request is built by concatenation with the environment, the CONSULTAR
        ' service and the access key, in the CT-e namespace.
        sXML = sXML + String.Format("<?xml version=""1.0"" encoding=""UTF-8"" ?><consSitCTe versao=""{0}"" xmlns=""http://www.portalfiscal.inf.br/cte"">", _CTeVer)
        sXML = sXML + String.Format("<tpAmb>{0}</tpAmb>", tpAmb)
        sXML = sXML + "<xServ>CONSULTAR</xServ>"
        sXML = sXML + String.Format("<chCTe>{0}</chCTe>", chCT)
        sXML = sXML + "</consSitCTe>"
        ' The UTF-8 round trip gives back the same text; LoadXml parses the string itself and does
        ' not use the encoding declaration.
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(sXML)
        Dim xmlUtf8 As String = Encoding.UTF8.GetString(bytes)

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlUtf8)

        ' The root consSitCTe element is passed as the SOAP body node.
        Dim usrReq = xmlDoc.GetElementsByTagName("consSitCTe")(0)
        Dim result = WS.cteConsultaCT(usrReq)
        Dim retorno = XmlHelper.Deserialize(Of Layouts.TRetConsSitCTe)(result.OuterXml)

        Dim _verAplic As String = ""
        Dim _cStat As String = ""
        Dim _xMotivo As String = ""
        Dim _dhRecbto As Date = Now
        Dim _nProt As String = ""
        _verAplic = retorno.verAplic
        _cStat = retorno.cStat
        _xMotivo = retorno.xMotivo

        ' Any status other than 100 aborts with that status and reason, so nothing is saved unless
        ' SEFAZ reports the CT-e as authorized.
        If retorno.cStat <> "100" Then
            Throw New Exception(String.Format("Nota não consta autorizada. Status atual {0}, Motivo {1}", retorno.cStat, retorno.xMotivo))
        End If
        ' Item holds the protCTe, whose Any node is parsed again to read the protocol's own fields
        ' by tag name; each of the five tags must exist, or the (0) index yields Nothing and
        ' reading InnerText throws.
        If retorno.Item IsNot Nothing Then
            Dim protCTe As Layouts.TRetConsSitCTeProtCTe = retorno.Item
            If protCTe IsNot Nothing Then
                Dim protNFeXmlDoc As New XmlDocument()
                protNFeXmlDoc.LoadXml(protCTe.Any.OuterXml)
                _verAplic = protNFeXmlDoc.GetElementsByTagName("verAplic")(0).InnerText
                _cStat = protNFeXmlDoc.GetElementsByTagName("cStat")(0).InnerText
                _xMotivo = protNFeXmlDoc.GetElementsByTagName("xMotivo")(0).InnerText
                ' Date.Parse converts a timestamp with an offset to local time.
                _dhRecbto = Date.Parse(protNFeXmlDoc.GetElementsByTagName("dhRecbto")(0).InnerText)
                _nProt = protNFeXmlDoc.GetElementsByTagName("nProt")(0).InnerText

                ' Saved as a CteRecepcao event that reuses the original U_XmlEnv from the 204 row
                ' as its request, so SaveXmlProcCTe then finds a status 100 row holding the CTe
                ' element and a return holding protCTe.
                Dim ret = SaveEvent("CteRecepcao", _CTeVer, 1, rs.Fields.Item("U_tpAmb").Value, _cStat, _xMotivo, _nProt, _dhRecbto, rs.Fields.Item("U_XmlEnv").Value, result.OuterXml, DocEntry, ObjType, c)
                SaveXmlProcCTe(DocEntry, ObjType, c)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the document's event rows and takes the CTe element from the request XML and the
    ''' protCTe element from the return XML of a row with U_cStat 100. It overwrites that row's
    ''' U_XmlRet with the combined cteProc, so it must run after SaveEvent has stored that row.
    ''' </summary>
    Public Shared Sub SaveXmlProcCTe(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company)
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.SaveXmlProcCTe.R"), DocEntry, Replace(ObjType, "'", "''"))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)

        If rs.EoF Then Exit Sub

        Dim Code As String
        Dim XmlEnv As String
        Dim XmlRet As String
        ' Values are overwritten on each status 100 row, so when several exist the last one in
        ' query order wins.
        While Not rs.EoF
            If rs.Fields.Item("U_cStat").Value = 100 Then
                Code = rs.Fields.Item("Code").Value
                XmlRet = rs.Fields.Item("U_XmlRet").Value
                XmlEnv = rs.Fields.Item("U_XmlEnv").Value
            End If
            rs.MoveNext()
        End While

        Dim cte = GetXmlDocument(XmlEnv)
        Dim prot = GetXmlDocument(XmlRet)

        ' For example, a request containing <CTe>…</CTe> and a return containing
        ' <protCTe>…</protCTe> give <cteProc versao="4.00"
        ' …><CTe>…</CTe><protCTe>…</protCTe></cteProc>; only the first element of each name is
        ' used.
        Dim strXmlProc = String.Format("<?xml version=""1.0"" encoding=""UTF-8""?><cteProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{0}{1}</cteProc>",
                                             cte.GetElementsByTagName("CTe")(0).OuterXml,
                                             prot.GetElementsByTagName("protCTe")(0).OuterXml
                                           )

        Dim tb = Controllers.UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)
        ' After the update U_XmlRet holds the cteProc, which still contains protCTe, so a later
        ' call on the same row rebuilds the same document.
        If tb.GetByKey(Code) Then
            tb.UserFields.Fields.Item("U_XmlRet").Value = strXmlProc
            If tb.Update <> 0 Then
                Throw New Exception(c.GetLastErrorDescription)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Efetua a validação do XML enviado à SEFAZ usando os XMLSchema
    ''' </summary>
    ''' <param name="Xml">String contendo o Xml a ser validado</param>
    Private Sub Validate(ByRef Xml As String)
        ' Emission types 7 and 8 are each allowed only when the issuer's StateSAP is found by a
        ' substring search in the comma-separated list of states.
        If _TCTe.infCte.ide.tpEmis = Layouts.CTe.V400.TCTeInfCteIdeTpEmis.Item7 Then
            Dim ValidUF = "MT,MS,SP,AP,PE,RR"
            If ValidUF.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception(String.Format("Forma de emissão = 7 permitida apenas para empresas dos estados: {0}. Empresa deste CT-e domiciliada em {1}.", ValidUF, _Config.Issuer.StateSAP))
            End If
        End If

        If _TCTe.infCte.ide.tpEmis = Layouts.CTe.V400.TCTeInfCteIdeTpEmis.Item8 Then
            Dim ValidUF = "RS,MG,PR,AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO"
            If ValidUF.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception(String.Format("Forma de emissão = 8 permitida apenas para empresas dos estados: {0}. Empresa deste CT-e domiciliada em {1}.", ValidUF, _Config.Issuer.StateSAP))
            End If
        End If

        ' The full CT-e is checked against the main schema file in the CT-e namespace, and the
        ' modal check runs after it.
        Dim validator As New SchemaHelper(Xml, "http://www.portalfiscal.inf.br/cte", _InfoSchemaEnviCTe.Path)

        validator.Validate()

        ValidateModal(Xml)
    End Sub

    ''' <summary>
    ''' Checks only the infModal content against the schema for the document's modal, and only when
    ''' tpCTe is 0 or Item3; other types skip it.
    ''' </summary>
    Private Sub ValidateModal(Xml As String)
        Dim ModalDescription = ""
        Try
            Dim SchemaArquivo As String = ""
            Dim cte As Layouts.CTe.V400.TCTe = XmlHelper.Deserialize(Of Layouts.CTe.V400.TCTe)(Xml)
            If cte.infCte.ide.tpCTe = 0 OrElse
                    cte.infCte.ide.tpCTe = Layouts.CTe.V400.TFinCTe.Item3 Then
                ' The schema name is built from the modal and _SchemaVersion; for example, Item01
                ' with a version of 4.00 gives cteModalRodoviario_v4.00.xsd. A modal outside these
                ' six leaves SchemaArquivo empty.
                Select Case cte.infCte.ide.modal
                    Case Layouts.CTe.V400.TModTransp.Item01
                        SchemaArquivo = String.Format("cteModalRodoviario_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "Rodoviário"
                    Case Layouts.CTe.V400.TModTransp.Item02
                        SchemaArquivo = String.Format("cteModalAereo_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "Aéreo"
                    Case Layouts.CTe.V400.TModTransp.Item03
                        SchemaArquivo = String.Format("cteModalAquaviario_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "Aquaviário"
                    Case Layouts.CTe.V400.TModTransp.Item04
                        SchemaArquivo = String.Format("cteModalFerroviario_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "Ferroviário"
                    Case Layouts.CTe.V400.TModTransp.Item05
                        SchemaArquivo = String.Format("cteModalDutoviario_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "Dutoviário"
                    Case Layouts.CTe.V400.TModTransp.Item06
                        SchemaArquivo = String.Format("cteMultiModal_v{0}.xsd", _SchemaVersion)
                        ModalDescription = "MultiModal"
                End Select

                ' Modal schemas are looked for beside the main one, so …\cte_v4.00.xsd becomes
                ' …\cteModalRodoviario_v4.00.xsd.
                Dim SchemaFullFileName As String = _InfoSchemaEnviCTe.Path.Replace("cte_v4.00.xsd", "") + SchemaArquivo

                ' The first entry of infCte.Items is cast to the normal-CT-e type, and only its
                ' infModal.Any XML is validated.
                Dim infNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm = cte.infCte.Items(0)
                Dim infModalXml As String = infNorm.infModal.Any.OuterXml
                Dim modalValidator As New SchemaHelper(infModalXml, "http://www.portalfiscal.inf.br/cte", SchemaFullFileName)
                modalValidator.Validate()
            End If
        Catch ex As Exception
            ' Any error inside, including parse or cast errors, is thrown again with the modal
            ' description, which is empty if the failure came before the Select; only the message
            ' of the first error is kept.
            Throw New Exception(String.Format("Ocorreu um erro ao validar o Modal '{0}': {1}", ModalDescription, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Inserts or updates one event row and returns its Code. The lookup uses type, sequence,
    ''' environment, status, DocEntry and ObjType, with single quotes doubled in each string. Every
    ''' error is written by CreateLog and thrown again.
    ''' </summary>
    Public Shared Function SaveEvent(tpEvent As String, versao As String, nEvento As Integer,
                                     Ambiente As String, Status As String, MotivoStatus As String,
                                     Recibo As String, DataRecibo As Date,
                                     XmlEnvio As String, XmlRetorno As String, DocEntry As Integer,
                                     ObjType As String, ByRef c As SAPbobsCOM.Company) As String
        Try
            Dim cod As String = String.Empty
            Dim exists As Boolean = False

            Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.SaveEvent.R"), Replace(tpEvent, "'", "''"), nEvento, Replace(Ambiente, "'", "''"), Replace(Status, "'", "''"), DocEntry, Replace(ObjType, "'", "''"))
            Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(Query)
            If Not rs.EoF Then
                cod = rs.Fields.Item("Code").Value
                exists = True
            End If

            Dim tb = Controllers.UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

            If exists Then
                tb.GetByKey(cod)
            Else
                ' A new code is the table's highest code plus one, padded to 8 digits; for
                ' example, 41 gives "00000042".
                cod = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_RETEVECTE") + 1).ToString.PadLeft(8, "0"c)
            End If

            tb.Code = cod
            tb.Name = cod
            tb.UserFields.Fields.Item("U_versaoEvento").Value = versao
            tb.UserFields.Fields.Item("U_tpEvento").Value = tpEvent
            tb.UserFields.Fields.Item("U_nSeqEvento").Value = nEvento
            tb.UserFields.Fields.Item("U_tpAmb").Value = Ambiente
            tb.UserFields.Fields.Item("U_cStat").Value = Status
            ' The reason is cut to its first 254 characters; Mid counts from 1.
            tb.UserFields.Fields.Item("U_xMotivo").Value = Mid(MotivoStatus, 1, 254)
            tb.UserFields.Fields.Item("U_XmlEnv").Value = XmlEnvio
            tb.UserFields.Fields.Item("U_XmlRet").Value = XmlRetorno
            tb.UserFields.Fields.Item("U_DocEntry").Value = DocEntry
            tb.UserFields.Fields.Item("U_ObjType").Value = ObjType
            ' Callers pass the protocol number here. When it is empty, the receipt date is the
            ' current time whatever DataRecibo holds, and both formats are yyyy-MM-ddTHH:mm:ss.
            If String.IsNullOrEmpty(Recibo) Then
                tb.UserFields.Fields.Item("U_nRec").Value = ""
                tb.UserFields.Fields.Item("U_dhRecbto").Value = Now.ToString("yyyy-MM-ddTHH:mm:ss")
            Else
                tb.UserFields.Fields.Item("U_nRec").Value = Recibo
                tb.UserFields.Fields.Item("U_dhRecbto").Value = DataRecibo.ToString("yyyy-MM-ddTHH:mm:ss")
            End If
            ' The ordering value is one more than the query's Ordenador, such as 3 giving 4, or 1
            ' when the query finds no row.
            tb.UserFields.Fields.Item("U_Ordenador").Value = GetOrderer(DocEntry, ObjType, c)
            If exists Then
                If tb.Update <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            Else
                If tb.Add <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            End If

            Return cod
        Catch ex As Exception
            CreateLog(ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the message to a file named by the time to the second in the UI temp folder,
    ''' replacing any file of that name. Every error is swallowed so logging never hides the
    ''' exception being thrown.
    ''' </summary>
    Private Shared Sub CreateLog(ByVal text As String)
        Try
            Dim TempDir As String = Controllers.UIController.GetTempDir
            If String.IsNullOrEmpty(TempDir) Then Exit Sub
            If IO.Directory.Exists(TempDir) Then
                Dim NomeArq As String = String.Format("{0}\ErrorCTE-SaveEvent-{1:yyyy-MM-dd-HH-mm-ss}.txt", TempDir, Date.Now)
                My.Computer.FileSystem.WriteAllText(NomeArq, text, False, System.Text.Encoding.[Default])
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the query's Ordenador plus one, or 1 when there is no row.
    ''' </summary>
    Private Shared Function GetOrderer(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company) As Integer
        GetOrderer = 0
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.GetOrderer.R"), DocEntry, Replace(ObjType, "'", "''"))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)
        If rs.EoF = False Then
            GetOrderer = rs.Fields.Item("Ordenador").Value
        End If
        GetOrderer += 1
    End Function

    ''' <summary>
    ''' Returns U_cStat from the first row of the named query, or 0 when there is none; ObjType is
    ''' an Integer here, so no quote doubling is needed.
    ''' </summary>
    Public Shared Function GetLastStatusEnvCTe(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Integer
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.GetLastStatusEnvCTe.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)
        If rs.EoF = False Then
            Return rs.Fields.Item("U_cStat").Value
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns U_xMotivo from the first row of the named query, or an empty string when there is
    ''' none.
    ''' </summary>
    Public Shared Function GetLast204(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As String
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.GetLast204.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(Query)
        If rs.EoF = False Then
            Return rs.Fields.Item("U_xMotivo").Value
        End If
        Return String.Empty
    End Function

End Class
End Namespace
