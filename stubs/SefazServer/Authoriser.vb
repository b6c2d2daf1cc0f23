' Stand-in for the SEFAZ CT-e authoriser: checks signature, access key and environment, keeps what it
' authorised (in memory) and answers in SEFAZ's return layouts (retCTe, retEnviCte, retConsReciCTe,
' retConsSitCTe, retEventoCTe) with SEFAZ's status codes.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

Public Class Authoriser

    Private Shared ReadOnly Cte As XNamespace = "http://www.portalfiscal.inf.br/cte"
    Private Const VerAplic As String = "SEFAZ-STANDIN"

    ''' <summary>An authorised CT-e: its protocol and the events registered for it.</summary>
    Private Class Record
        Public TpAmb, NProt, Versao As String
        Public Prot As XElement
        Public Cancelled As Boolean
        Public Events As New List(Of XElement) ' procEventoCTe
    End Class

    Private Shared ReadOnly Authorised As New Dictionary(Of String, Record)
    Private Shared ReadOnly Receipts As New Dictionary(Of String, XElement()) ' nRec -> protCTe
    Private Shared _counter As Long = 0
    Private Shared ReadOnly Lock As New Object

    ''' <summary>When set (the exe sets it), what was authorised is kept in this file across restarts.</summary>
    Public Shared StateFile As String

    Public Shared Sub Load()
        If StateFile Is Nothing OrElse Not IO.File.Exists(StateFile) Then Return
        SyncLock Lock
            For Each c In XElement.Load(StateFile).Elements("cte")
                Dim r As New Record With {.TpAmb = c.@tpAmb, .NProt = c.@nProt, .Versao = c.@versao, .Cancelled = CBool(c.@cancelled),
                                          .Prot = c.Element(Cte + "protCTe")}
                r.Events.AddRange(c.Elements(Cte + "procEventoCTe"))
                Authorised(c.@key) = r
            Next
        End SyncLock
    End Sub

    Private Shared Sub Save()
        If StateFile Is Nothing Then Return
        Dim root As New XElement("authorised", Authorised.Select(Function(kv) New XElement("cte",
            New XAttribute("key", kv.Key), New XAttribute("tpAmb", kv.Value.TpAmb), New XAttribute("nProt", kv.Value.NProt),
            New XAttribute("versao", kv.Value.Versao), New XAttribute("cancelled", kv.Value.Cancelled), kv.Value.Prot, kv.Value.Events)))
        root.Save(StateFile)
    End Sub

    Private Shared Function NextNumber(cUF As String) As String
        _counter += 1
        Return cUF.PadLeft(2, "0"c).Substring(0, 2) & Now.ToString("yy") & (Now.Ticks Mod 10000000L + _counter).ToString("00000000000")
    End Function

    Private Shared Function Stamp() As String
        Return DateTimeOffset.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
    End Function

    Private Shared Function Value(parent As XmlNode, name As String) As String
        Dim n = CType(parent, XmlElement).GetElementsByTagName(name)
        Return If(n.Count > 0, n(0).InnerText, "")
    End Function

    ' ---- checks ------------------------------------------------------------------------------

    ''' <summary>Every Signature in the document must verify against the certificate it carries.</summary>
    Private Shared Function SignatureProblem(doc As XmlDocument) As String
        Dim sigs = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        If sigs.Count = 0 Then Return "290|Rejeição: Certificado Assinatura inválido (documento não assinado)"
        For Each sig As XmlElement In sigs
            Dim certs = sig.GetElementsByTagName("X509Certificate", SignedXml.XmlDsigNamespaceUrl)
            If certs.Count = 0 Then Return "290|Rejeição: Certificado Assinatura inválido"
            Dim cert As New X509Certificate2(Convert.FromBase64String(certs(0).InnerText))
            Dim signed As New SignedXml(doc)
            signed.LoadXml(sig)
            ' CheckSignature is called with verifySignatureOnly set to True, so only the signature
            ' is checked against the key of the certificate it carries. The certificate's chain,
            ' validity period and revocation are not checked, and SEFAZ does check them.
            If Not signed.CheckSignature(cert, True) Then Return "297|Rejeição: Assinatura difere do calculado"
        Next
        Return Nothing
    End Function

    Public Shared Function CheckDigit(key43 As String) As Integer
        Dim sum = 0, weight = 2
        For i = key43.Length - 1 To 0 Step -1
            sum += (AscW(key43(i)) - 48) * weight
            weight = If(weight = 9, 2, weight + 1)
        Next
        Dim rest = sum Mod 11
        Return If(rest < 2, 0, 11 - rest)
    End Function

    Private Shared Function KeyValid(key As String) As Boolean
        Return key.Length = 44 AndAlso key.All(AddressOf Char.IsDigit) AndAlso CheckDigit(key.Substring(0, 43)) = AscW(key(43)) - 48
    End Function

    ''' <summary>The key in infCte/@Id must be the one made of cUF, AAMM, CNPJ, mod, serie, nCT, tpEmis, cCT and cDV.</summary>
    Private Shared Function KeyProblem(infCte As XmlElement) As String
        Dim key = infCte.GetAttribute("Id").Replace("CTe", "")
        If Not KeyValid(key) Then Return "253|Rejeição: Digito Verificador da chave de acesso composta inválido"
        Dim ide = infCte("ide"), emit = infCte("emit")
        Dim dhEmi = Value(ide, "dhEmi")
        Dim doc = If(Value(emit, "CNPJ") <> "", Value(emit, "CNPJ"), Value(emit, "CPF"))
        Dim made = Value(ide, "cUF") & If(dhEmi.Length >= 7, dhEmi.Substring(2, 2) & dhEmi.Substring(5, 2), "") &
                   doc.PadLeft(14, "0"c) & Value(ide, "mod") & Value(ide, "serie").PadLeft(3, "0"c) &
                   Value(ide, "nCT").PadLeft(9, "0"c) & Value(ide, "tpEmis") & Value(ide, "cCT").PadLeft(8, "0"c) & Value(ide, "cDV")
        If made <> key Then Return "502|Rejeição: Erro na Chave de Acesso - Campo Id não corresponde à concatenação dos campos correspondentes"
        Return Nothing
    End Function

    ' ---- authorisation -----------------------------------------------------------------------

    ''' <summary>Checks and authorises one CTe/CTeOS element; returns its protCTe (nProt only when authorised).</summary>
    Private Shared Function Authorise(doc As XmlDocument, cteElement As XmlElement, env As String) As XElement
        Dim infCte = cteElement("infCte")
        Dim versao = infCte.GetAttribute("versao")
        Dim key = infCte.GetAttribute("Id").Replace("CTe", "")
        Dim tpAmb = Value(infCte("ide"), "tpAmb")
        Dim problem = If(tpAmb <> env, "252|Rejeição: Ambiente informado diverge do Ambiente de recebimento", Nothing)
        If problem Is Nothing Then problem = SignatureProblem(doc)
        If problem Is Nothing Then problem = KeyProblem(infCte)
        Dim dh = Stamp()
        SyncLock Lock
            If problem Is Nothing AndAlso Authorised.ContainsKey(key) Then
                Dim r = Authorised(key)
                problem = String.Format("204|Rejeição: Duplicidade de CT-e [nProt:{0}][dhAut:{1}]", r.NProt, Value(ToXml(r.Prot), "dhRecbto"))
            End If
            Dim inf As New XElement(Cte + "infProt",
                                    New XElement(Cte + "tpAmb", tpAmb), New XElement(Cte + "verAplic", VerAplic),
                                    New XElement(Cte + "chCTe", key), New XElement(Cte + "dhRecbto", dh))
            Dim prot As New XElement(Cte + "protCTe", New XAttribute("versao", versao), inf)
            If problem Is Nothing Then
                Dim nProt = NextNumber(Value(infCte("ide"), "cUF"))
                inf.SetAttributeValue("Id", "CTe" & nProt)
                inf.Add(New XElement(Cte + "nProt", nProt),
                        New XElement(Cte + "digVal", Value(cteElement, "DigestValue")),
                        New XElement(Cte + "cStat", "100"), New XElement(Cte + "xMotivo", "Autorizado o uso do CT-e"))
                Authorised(key) = New Record With {.TpAmb = tpAmb, .NProt = nProt, .Versao = versao, .Prot = prot}
                Save()
            Else
                inf.Add(New XElement(Cte + "cStat", problem.Split("|"c)(0)), New XElement(Cte + "xMotivo", problem.Split("|"c)(1)))
            End If
            Return prot
        End SyncLock
    End Function

    Private Shared Function ToXml(e As XElement) As XmlElement
        Dim d As New XmlDocument()
        d.LoadXml(e.ToString(SaveOptions.DisableFormatting))
        Return d.DocumentElement
    End Function

    ''' <summary>Synchronous reception of one CTe (4.00) or CTeOS: retCTe / retCTeOS.</summary>
    Public Shared Function Recepcao(doc As XmlDocument, env As String) As XElement
        Dim root = CType(doc.GetElementsByTagName("infCte")(0).ParentNode, XmlElement)
        Dim prot = Authorise(doc, root, env)
        Dim inf = prot.Element(Cte + "infProt")
        Dim ret As New XElement(Cte + If(root.LocalName = "CTeOS", "retCTeOS", "retCTe"), New XAttribute("versao", prot.Attribute("versao").Value),
                                New XElement(Cte + "tpAmb", inf.Element(Cte + "tpAmb").Value),
                                New XElement(Cte + "cUF", Value(root("infCte")("ide"), "cUF")),
                                New XElement(Cte + "verAplic", VerAplic),
                                New XElement(Cte + "cStat", inf.Element(Cte + "cStat").Value),
                                New XElement(Cte + "xMotivo", inf.Element(Cte + "xMotivo").Value))
        If inf.Element(Cte + "nProt") IsNot Nothing Then ret.Add(prot)
        Return ret
    End Function

    ''' <summary>Batch reception (3.00 enviCTe): processes every CTe and gives a receipt for retConsReciCTe.</summary>
    Public Shared Function RecepcaoLote(doc As XmlDocument, env As String) As XElement
        Dim ctes = doc.DocumentElement.GetElementsByTagName("CTe").Cast(Of XmlElement).ToList()
        Dim cUF = If(ctes.Count > 0, Value(ctes(0)("infCte")("ide"), "cUF"), "")
        Dim ret As New XElement(Cte + "retEnviCte", New XAttribute("versao", doc.DocumentElement.GetAttribute("versao")),
                                New XElement(Cte + "tpAmb", env), New XElement(Cte + "cUF", cUF), New XElement(Cte + "verAplic", VerAplic))
        If ctes.Count = 0 Then
            ret.Add(New XElement(Cte + "cStat", "225"), New XElement(Cte + "xMotivo", "Rejeição: Falha no Schema XML do lote de CT-e"))
            Return ret
        End If
        ' Every CT-e of the batch is authorised before the receipt is returned. A receipt consult
        ' therefore never finds a batch still being processed, which SEFAZ's asynchronous batch
        ' service can report.
        Dim prots = ctes.Select(Function(c) Authorise(doc, c, env)).ToArray()
        Dim nRec As String
        SyncLock Lock
            nRec = NextNumber(cUF)
            ' Receipts are kept only in memory and are not written to StateFile. After a restart,
            ' a consult of an earlier receipt gets 106, while authorised CT-e survive the restart.
            Receipts(nRec) = prots
        End SyncLock
        ret.Add(New XElement(Cte + "cStat", "103"), New XElement(Cte + "xMotivo", "Lote recebido com sucesso"),
                New XElement(Cte + "infRec", New XElement(Cte + "nRec", nRec), New XElement(Cte + "dhRecbto", Stamp()), New XElement(Cte + "tMed", "1")))
        Return ret
    End Function

    ''' <summary>Consult of a batch receipt: retConsReciCTe with the protCTe of each CT-e of the batch.</summary>
    Public Shared Function RetRecepcao(doc As XmlDocument, env As String) As XElement
        Dim nRec = Value(doc.DocumentElement, "nRec")
        Dim ret As New XElement(Cte + "retConsReciCTe", New XAttribute("versao", doc.DocumentElement.GetAttribute("versao")),
                                New XElement(Cte + "tpAmb", env), New XElement(Cte + "verAplic", VerAplic), New XElement(Cte + "nRec", nRec))
        Dim prots As XElement() = Nothing
        SyncLock Lock
            Receipts.TryGetValue(nRec, prots)
        End SyncLock
        If prots Is Nothing Then
            ret.Add(New XElement(Cte + "cStat", "106"), New XElement(Cte + "xMotivo", "Lote não localizado"), New XElement(Cte + "cUF", nRec.Substring(0, Math.Min(2, nRec.Length))))
        Else
            ret.Add(New XElement(Cte + "cStat", "104"), New XElement(Cte + "xMotivo", "Lote processado"), New XElement(Cte + "cUF", nRec.Substring(0, 2)), prots)
        End If
        Return ret
    End Function

    ''' <summary>Consult by access key: retConsSitCTe with the stored protCTe and events.</summary>
    Public Shared Function Consulta(doc As XmlDocument, env As String) As XElement
        Dim key = Value(doc.DocumentElement, "chCTe")
        Dim versao = doc.DocumentElement.GetAttribute("versao")
        Dim r As Record = Nothing
        Dim cStat As String, xMotivo As String
        SyncLock Lock
            If Value(doc.DocumentElement, "tpAmb") <> env Then
                cStat = "252" : xMotivo = "Rejeição: Ambiente informado diverge do Ambiente de recebimento"
            ElseIf Not KeyValid(key) Then
                cStat = "236" : xMotivo = "Rejeição: Chave de Acesso inválida"
            ElseIf Not Authorised.TryGetValue(key, r) OrElse r.TpAmb <> env Then
                r = Nothing : cStat = "217" : xMotivo = "Rejeição: CT-e não consta na base de dados da SEFAZ"
            ElseIf r.Cancelled Then
                cStat = "101" : xMotivo = "Cancelamento de CT-e homologado"
            Else
                cStat = "100" : xMotivo = "Autorizado o uso do CT-e"
            End If
            Dim ret As New XElement(Cte + "retConsSitCTe", New XAttribute("versao", versao),
                                    New XElement(Cte + "tpAmb", env), New XElement(Cte + "verAplic", VerAplic),
                                    New XElement(Cte + "cStat", cStat), New XElement(Cte + "xMotivo", xMotivo),
                                    If(KeyValid(key), New XElement(Cte + "cUF", key.Substring(0, 2)), Nothing))
            If r IsNot Nothing Then ret.Add(r.Prot, r.Events)
            Return ret
        End SyncLock
    End Function

    ' ---- events ------------------------------------------------------------------------------

    ''' <summary>
    ''' An event on an authorised CT-e: cancellation (110111), CC-e (110110, nSeqEvento in order),
    ''' insucesso na entrega (110190) and its cancellation (110191). 135 when registered.
    ''' </summary>
    Public Shared Function Evento(doc As XmlDocument, env As String) As XElement
        Dim root = doc.DocumentElement
        Dim inf = root("infEvento")
        Dim key = Value(inf, "chCTe"), tpEvento = Value(inf, "tpEvento"), nSeq = Value(inf, "nSeqEvento")
        Dim det = inf("detEvento")
        Dim problem As String = If(Value(inf, "tpAmb") <> env, "252|Rejeição: Ambiente informado diverge do Ambiente de recebimento", Nothing)
        If problem Is Nothing Then problem = SignatureProblem(doc)
        If problem Is Nothing AndAlso Not KeyValid(key) Then problem = "236|Rejeição: Chave de Acesso inválida"
        Dim names As New Dictionary(Of String, String) From {
            {"110111", "Cancelamento"}, {"110110", "Carta de Correcao"},
            {"110190", "Insucesso na Entrega do CT-e"}, {"110191", "Cancelamento do Insucesso de Entrega do CT-e"}}
        If problem Is Nothing AndAlso Not names.ContainsKey(tpEvento) Then problem = "491|Rejeição: O tpEvento informado inválido"

        SyncLock Lock
            Dim r As Record = Nothing
            If problem Is Nothing AndAlso (Not Authorised.TryGetValue(key, r) OrElse r.TpAmb <> env) Then problem = "494|Rejeição: Chave de Acesso inexistente"
            If problem Is Nothing AndAlso r.Cancelled Then problem = "218|Rejeição: CT-e já está cancelado na base de dados da SEFAZ"
            Dim registered = If(r Is Nothing, New List(Of XElement), r.Events)
            Dim ofType = Function(t As String) registered.Where(Function(e) e.Descendants(Cte + "tpEvento").First().Value = t).ToList()
            If problem Is Nothing Then
                Select Case tpEvento
                    Case "110111"
                        ' Only the authorisation protocol number is compared. No time limit after
                        ' authorisation is enforced, whereas SEFAZ refuses a cancellation outside
                        ' its deadline.
                        If Value(det, "nProt") <> r.NProt Then problem = "222|Rejeição: Protocolo de Autorização de Uso difere do cadastrado na SEFAZ"
                    Case "110110"
                        Dim last = ofType("110110").Select(Function(e) CInt(e.Descendants(Cte + "nSeqEvento").First().Value)).DefaultIfEmpty(0).Max()
                        If CInt(nSeq) <= last Then
                            problem = "631|Rejeição: Duplicidade de evento"
                        ElseIf CInt(nSeq) <> last + 1 Then
                            problem = "636|Rejeição: Número sequencial do evento fora de ordem (esperado " & (last + 1) & ")"
                        End If
                    Case "110190"
                        If ofType("110190").Count > ofType("110191").Count Then problem = "631|Rejeição: Duplicidade de evento (insucesso já registrado)"
                    Case "110191"
                        Dim open = ofType("110190")
                        If open.Count <= ofType("110191").Count Then
                            problem = "494|Rejeição: Evento de insucesso na entrega não localizado para a chave"
                        ElseIf Value(det, "nProtIE") <> open.Last().Descendants(Cte + "nProt").Last().Value Then
                            problem = "222|Rejeição: Protocolo do evento de insucesso difere do cadastrado na SEFAZ"
                        End If
                End Select
            End If

            Dim retInf As New XElement(Cte + "infEvento",
                                    New XElement(Cte + "tpAmb", Value(inf, "tpAmb")), New XElement(Cte + "verAplic", VerAplic),
                                    New XElement(Cte + "cOrgao", Value(inf, "cOrgao")))
            Dim retEvento As New XElement(Cte + "retEventoCTe", New XAttribute("versao", root.GetAttribute("versao")), retInf)
            If problem IsNot Nothing Then
                retInf.Add(New XElement(Cte + "cStat", problem.Split("|"c)(0)), New XElement(Cte + "xMotivo", problem.Split("|"c)(1)),
                        New XElement(Cte + "chCTe", key), New XElement(Cte + "tpEvento", tpEvento), New XElement(Cte + "nSeqEvento", nSeq))
                Return retEvento
            End If
            Dim nProt = NextNumber(key.Substring(0, 2))
            retInf.SetAttributeValue("Id", "ID" & nProt)
            retInf.Add(New XElement(Cte + "cStat", "135"), New XElement(Cte + "xMotivo", "Evento registrado e vinculado a CT-e"),
                    New XElement(Cte + "chCTe", key), New XElement(Cte + "tpEvento", tpEvento), New XElement(Cte + "xEvento", names(tpEvento)),
                    New XElement(Cte + "nSeqEvento", nSeq), New XElement(Cte + "dhRegEvento", Stamp()), New XElement(Cte + "nProt", nProt))
            r.Events.Add(New XElement(Cte + "procEventoCTe", New XAttribute("versao", root.GetAttribute("versao")),
                                      XElement.Parse(root.OuterXml), New XElement(retEvento)))
            If tpEvento = "110111" Then r.Cancelled = True
            Save()
            Return retEvento
        End SyncLock
    End Function

End Class
