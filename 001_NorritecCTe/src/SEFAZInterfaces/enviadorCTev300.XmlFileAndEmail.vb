' Reads stored CT-e event records through named queries, writes an event's XML to disk and e-mails
' it to business partners. GetLast204, CTeCancelled and CTeCancelledBySa each run a query keyed by
' document entry and object type, and read a field or test whether a row came back. SaveXml picks
' an event's sent or returned XML and writes it under an XML subfolder, with a file name chosen
' from event type and status. envCTeEmail checks the event status and gathers contact e-mails from
' the partners returned by GetPNSendEmail. It then calls SaveXml into a temporary folder,
' optionally adds a generated PDF, sends the mail and flags the event record as sent.
Imports System.Runtime.InteropServices
Imports System.Web.Services.Protocols
Imports System.Xml
Imports Norritec.CTe.Controllers

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300

    ''' <summary>
    ''' Returns U_xMotivo from the first row of the named query, with DocEntry as {0} and ObjType as
    ''' {1}. An empty result yields String.Empty rather than Nothing.
    ''' </summary>
    Public Shared Function GetLast204(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As String
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.GetLast204.R"), DocEntry, ObjType)
        Dim rec As SAPbobsCOM.Recordset = CType(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        rec.DoQuery(query)

        If Not rec.EoF Then
            Return rec.Fields.Item("U_xMotivo").Value
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' True when the named query returns at least one row for the document. No field is read; only
    ''' the presence of a row matters.
    ''' </summary>
    Public Shared Function CTeCancelled(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Boolean
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.CTeCancelled.R"), DocEntry, ObjType)
        Dim rec As SAPbobsCOM.Recordset = CType(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        rec.DoQuery(query)

        Return Not rec.EoF
    End Function
    ''' <summary>
    ''' Uses the same query name as CTeCancelled, but passes the arguments to GetQuery directly and
    ''' reads one value through DirectAccessController instead of a Company recordset. Both Nothing
    ''' and DBNull count as not cancelled.
    ''' </summary>
    Public Shared Function CTeCancelledBySa(DocEntry As Integer, ObjType As Integer) As Boolean
        Dim query As String = QueryController.GetQuery("enviCTe.CTeCancelled.R", DocEntry, ObjType)
        Dim value = DirectAccessController.GetValue(query)

        Return Not value Is Nothing AndAlso Not value Is DBNull.Value
    End Function
    Public Shared Function SaveXml(EventCode As String, DirDacte As String, XmlEnvioRetorno As Char, ByRef c As SAPbobsCOM.Company, Optional OpenXml As Boolean = False, Optional DirAux As String = Nothing) As String
        ' The event code is embedded in the query text, so single quotes are doubled to keep it a
        ' valid literal. A Nothing code becomes an empty string.
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.SaveXml.R"), If(EventCode, "").Replace("'", "''"))
        Dim rec As SAPbobsCOM.Recordset = CType(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        rec.DoQuery(query)

        ' When no event row matches, the method throws before touching the file system.
        If rec.EoF Then
            Throw New Exception("Evento não encontrado.")
        End If

        ' A non-empty DirAux replaces DirDacte, so the existence check below applies to whichever
        ' folder is actually used.
        If Not String.IsNullOrEmpty(DirAux) Then
            DirDacte = DirAux
        End If
        If Not My.Computer.FileSystem.DirectoryExists(DirDacte) Then
            Throw New Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
        End If

        ' 'E' selects the sent XML from U_XmlEnv. Any other character, not only 'R', selects the
        ' returned XML from U_XmlRet. IIf evaluates both field reads before choosing one.
        Dim Xml As String = CStr(IIf(XmlEnvioRetorno = "E", rec.Fields.Item("U_XmlEnv").Value, rec.Fields.Item("U_XmlRet").Value))
        If String.IsNullOrEmpty(Xml) Then
            Throw New Exception("Xml não encontrado/gerado.")
        End If

        ' Files always go into a fixed subfolder of the chosen directory, which is created on
        ' first use.
        Dim DirXml As String = String.Format("{0}\LORLEZA-XML", DirDacte)
        If Not My.Computer.FileSystem.DirectoryExists(DirXml) Then
            My.Computer.FileSystem.CreateDirectory(DirXml)
        End If

        Dim XmlPath As String

        ' The name depends on event type, status and an 'R' request. An authorised reception
        ' return (cStat 100) is named after the access key, CTe<key>.xml. Event returns with cStat
        ' 101, 134, 135 or 136, and disablement returns with 102, are named after U_nRec. Every
        ' other combination, including every 'E' request, gets a composite name. For example, with
        ' sequence 1, DocEntry 15 and ObjType 20, an 'E' file becomes
        ' <tpEvento>-E-1-15-20-<EventCode>.xml.
        If rec.Fields.Item("U_tpEvento").Value = "CteRetRecepcao" And rec.Fields.Item("U_cStat").Value = 100 And XmlEnvioRetorno = "R" Then
            XmlPath = String.Format("{0}\CTe{1}.xml", DirXml, rec.Fields.Item("U_chCTe").Value)
        ElseIf rec.Fields.Item("U_tpEvento").Value = "CteRecepcaoEvento" And XmlEnvioRetorno = "R" And
            (rec.Fields.Item("U_cStat").Value = 101 Or rec.Fields.Item("U_cStat").Value = 134 Or rec.Fields.Item("U_cStat").Value = 135 Or rec.Fields.Item("U_cStat").Value = 136) Then
            XmlPath = String.Format("{0}\{1}-procEventoCTe.xml", DirXml, rec.Fields.Item("U_nRec").Value)
        ElseIf rec.Fields.Item("U_tpEvento").Value = "CteInutilizacao" And rec.Fields.Item("U_cStat").Value = 102 And XmlEnvioRetorno = "R" Then
            XmlPath = String.Format("{0}\{1}-procInutCTe.xml", DirXml, rec.Fields.Item("U_nRec").Value)
        Else
            XmlPath = String.Format("{0}\{1}-{2}-{3}-{4}-{5}-{6}.xml", DirXml, rec.Fields.Item("U_tpEvento").Value, XmlEnvioRetorno, rec.Fields.Item("U_nSeqEvento").Value, rec.Fields.Item("U_DocEntry").Value, rec.Fields.Item("U_ObjType").Value, EventCode)
        End If

        ' With append set to False, an existing file of the same name is overwritten, so saving an
        ' event again replaces its earlier XML.
        My.Computer.FileSystem.WriteAllText(XmlPath, Xml, False, System.Text.Encoding.UTF8)

        If OpenXml Then
            UIController.OpenFile(XmlPath)
        End If

        ' The full path is returned whether or not the file was opened; envCTeEmail uses it as the
        ' attachment.
        Return XmlPath
    End Function
    ''' <summary>
    ''' Any failing check throws and stops the send. Config is ByRef, so a caller that passes
    ''' Nothing receives the configuration loaded for the document's branch.
    ''' </summary>
    Public Shared Sub envCTeEmail(EventCode As String, Optional ByRef Config As Models.ConfigCTeModel = Nothing)
        Try

            'Consulta status e motivo do evento
            Dim query As String = String.Format(QueryController.GetQuery("enviCTe.envCTeEmail.R"), If(EventCode, "").Replace("'", "''"))
            Dim recEvento As SAPbobsCOM.Recordset = CType(SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            recEvento.DoQuery(query)

            If recEvento.EoF Then
                Throw New Exception("Evento não encontrado.")
            End If

            Dim cStat As String = recEvento.Fields.Item("U_cStat").Value
            Dim xMotivo As String = recEvento.Fields.Item("U_xMotivo").Value
            Dim docEntryOriginal As Integer = recEvento.Fields.Item("U_DocEntry").Value
            Dim objTypeOriginal As Integer = recEvento.Fields.Item("U_ObjType").Value
            Dim chCTeOriginal As String = recEvento.Fields.Item("U_chCTe").Value

            If Not My.Computer.Network.IsAvailable Then
                Throw New Exception("Rede indisponível.")
            End If

            ' Status 0 is rejected outright. Any other status must appear in the comma-separated
            ' list, and IndexOf tests it as a substring of that text.
            If cStat = "0" Then
                Throw New Exception("Status não permite envio.")
            Else
                Dim cStatSend As String = "100,101,102,134,135,136"
                If cStatSend.IndexOf(cStat) = -1 Then
                    Throw New Exception("Status não permite envio.")
                End If
            End If


            Dim emailPNList As New List(Of String)
            ' Partner codes arrive already deduplicated. Codes that GetByKey cannot load are
            ' skipped without an error.
            Dim listPN As List(Of String) = GetPNSendEmail(EventCode)
            Dim BP As SAPbobsCOM.BusinessPartners = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
            For Each pn In listPN
                If BP.GetByKey(pn) Then
                    For i = 0 To BP.ContactEmployees.Count - 1
                        BP.ContactEmployees.SetCurrentLine(i)
                        ' Only contacts whose user field is 'Y' and whose e-mail is non-empty are
                        ' considered. Addresses already collected from earlier contacts or
                        ' partners are skipped by exact, case-sensitive comparison. The first
                        ' invalid address aborts the whole send with an error naming the partner.
                        If BP.ContactEmployees.UserFields.Fields.Item("U_LORLEZA_CTe_RecebeCTe").Value = "Y" Then
                            If Not String.IsNullOrEmpty(BP.ContactEmployees.E_Mail) Then
                                Dim isEmailExists As Boolean = False
                                For Each email In emailPNList
                                    If email = BP.ContactEmployees.E_Mail Then
                                        isEmailExists = True
                                        Exit For
                                    End If
                                Next

                                If Not isEmailExists Then
                                    If Norritec.CTe.Helpers.EmailTriggerHelper.IsValid(BP.ContactEmployees.E_Mail) Then
                                        emailPNList.Add(BP.ContactEmployees.E_Mail)
                                    Else
                                        Throw New Exception(String.Format("E-mail '{0}' do PN '{1}-{2}' é inválido.", BP.ContactEmployees.E_Mail, BP.CardCode, BP.CardName))
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next


            'Verifica a lista de e-mail
            If emailPNList.Count = 0 Then
                Throw New Exception("Não foi encontrado e-mails válidos para o envio do CT-e.")
            End If

            'Obter as configurações e dados necessários para envio de e-mail
            Dim Doc As SAPbobsCOM.Documents = CType(SubMain.SBOCompany.GetBusinessObject(objTypeOriginal), SAPbobsCOM.Documents)
            ' The object type stored on the event selects which Documents object is created. When
            ' no configuration was supplied, the document's branch selects it.
            If Not Doc.GetByKey(docEntryOriginal) Then
                Throw New Exception("Documento não encontrado.")
            End If
            If Config Is Nothing Then Config = ConfigCTeController.GetConfigCTe(Doc.BPL_IDAssignedToInvoice)


            ' The subject uses the document's year, series and serial. For example, series 1 and
            ' number 57 give "CTe - Ano <yyyy> Serie 1 Nro 57 ", with a trailing space.
            Dim anoDoc As String = Doc.DocDate.ToString("yyyy")
            Dim serieDoc As String = Doc.SeriesString
            Dim nroDoc As String = Doc.SequenceSerial
            Dim cteNro As String = String.Format("CTe - Ano {0} Serie {1} Nro {2} ", anoDoc, serieDoc, nroDoc)
            Dim chCTeNro As String = String.Empty
            If Not String.IsNullOrEmpty(chCTeOriginal) Then
                chCTeNro = String.Format("Chave de acesso: {0}", chCTeOriginal)
            End If

            Dim emailSubject As String = String.Format("{0}", cteNro)
            ' {3} is the line break and is reused. The body reads: company name, a blank line, the
            ' document line, the key line (empty when there is no key), then status and
            ' description. When configured, the complementary text follows after another blank
            ' line.
            Dim emailContent As String = String.Format("Segue anexo evento emitido pela empresa {0}.{3}{3}{4}{3}{5}{3}Status do Evento: {1}{3}Descrição do evento: {2}", Config.Issuer.RS, cStat, xMotivo, vbCrLf, cteNro, chCTeNro)
            If Not String.IsNullOrEmpty(Config.EmailDescComplementar) Then
                emailContent = String.Format("{0}{2}{2}{1}", emailContent, Config.EmailDescComplementar, vbCrLf)
            End If

            ' The attachment is written to a temporary folder beside the application instead of
            ' the configured DACT-e folder.
            Dim DirAux As String = String.Format("{0}\AnexoEmailTMP", My.Application.Info.DirectoryPath)
            If Not My.Computer.FileSystem.DirectoryExists(DirAux) Then
                My.Computer.FileSystem.CreateDirectory(DirAux)
            End If

            ' Statuses 134, 135 and 136 attach the sent XML ('E'), so SaveXml gives it the
            ' composite name. 100, 101 and 102 attach the returned XML.
            Dim xmlEnvRet As String = "R"
            If cStat = "134" Or cStat = "135" Or cStat = "136" Then
                xmlEnvRet = "E"
            End If

            ' DirAux overrides Config.DirDacte, so the attachment is written under the
            ' application's AnexoEmailTMP\LORLEZA-XML folder. That folder was created just above, so
            ' the directory check in SaveXml passes.
            Dim attachmentPath As String = SaveXml(EventCode, Config.DirDacte, xmlEnvRet, SubMain.SBOCompany, False, DirAux)

            ' The PDF is generated and attached only for status 100, and only when the
            ' configuration asks for it. Send runs inside the Using block, so creator.PathPDFDACTe
            ' is read before the creator is disposed.
            If Config.EnviaPDFPN And cStat = "100" Then

                Using creator = New Controllers.DACTeCreatorBySa(Doc.DocEntry, Doc.DocObjectCodeEx, Doc.BPL_IDAssignedToInvoice, "57", "1", Config)
                    creator.Generate(False)
                    Norritec.CTe.Helpers.EmailTriggerHelper.Send(Config, emailPNList, emailSubject, emailContent, attachmentPath, creator.PathPDFDACTe, False)
                End Using

            Else
                Norritec.CTe.Helpers.EmailTriggerHelper.Send(Config, emailPNList, emailSubject, emailContent, attachmentPath, Nothing, False)
            End If

            'Update status envio e-mail
            Dim UDT As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", Nothing)
            ' The event row is flagged U_EnvPN = 'Y' only after Send returns. If anything earlier
            ' throws, the flag stays unset.
            If UDT.GetByKey(EventCode) Then
                UDT.UserFields.Fields.Item("U_EnvPN").Value = "Y"
                UDT.Update()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Collects distinct, non-empty partner codes from the PNNF, REM, EXPED, RECEB and DEST columns
    ''' of every returned row, in first-seen order. For example, a row with PNNF 'C1', REM 'C1',
    ''' DEST 'C2' and the rest empty yields C1, C2.
    ''' </summary>
    Private Shared Function GetPNSendEmail(EventCode As String) As List(Of String)
        Dim returnList As New List(Of String)
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.GetPNSendEmail.R"), If(EventCode, "").Replace("'", "''"))
        Dim recset As SAPbobsCOM.Recordset = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        recset.DoQuery(query)

        If Not recset.EoF Then
            While Not recset.EoF
                Dim pn As String = recset.Fields.Item("PNNF").Value
                Dim [rem] As String = recset.Fields.Item("REM").Value
                Dim exped As String = recset.Fields.Item("EXPED").Value
                Dim receb As String = recset.Fields.Item("RECEB").Value
                Dim dest As String = recset.Fields.Item("DEST").Value

                ' Each of the five columns goes through the same linear search and add. itExist is
                ' reset before each column so that a match in one column does not suppress the
                ' next.
                Dim itExist As Boolean = False

                For Each item In returnList
                    If item = pn Then
                        itExist = True
                        Exit For
                    End If
                Next

                If Not itExist Then
                    If Not String.IsNullOrEmpty(pn) Then
                        returnList.Add(pn)
                    End If
                End If

                itExist = False

                For Each item In returnList
                    If item = [rem] Then
                        itExist = True
                        Exit For
                    End If
                Next

                If Not itExist Then
                    If Not String.IsNullOrEmpty([rem]) Then
                        returnList.Add([rem])
                    End If
                End If

                itExist = False

                For Each item In returnList
                    If item = exped Then
                        itExist = True
                        Exit For
                    End If
                Next

                If Not itExist Then
                    If Not String.IsNullOrEmpty(exped) Then
                        returnList.Add(exped)
                    End If
                End If

                itExist = False

                For Each item In returnList
                    If item = receb Then
                        itExist = True
                        Exit For
                    End If
                Next

                If Not itExist Then
                    If Not String.IsNullOrEmpty(receb) Then
                        returnList.Add(receb)
                    End If
                End If

                itExist = False

                For Each item In returnList
                    If item = dest Then
                        itExist = True
                        Exit For
                    End If
                Next

                If Not itExist Then
                    If Not String.IsNullOrEmpty(dest) Then
                        returnList.Add(dest)
                    End If
                End If

                ' Without MoveNext the loop would never reach EoF. An empty result skips the loop
                ' and returns an empty list.
                recset.MoveNext()
            End While
        End If

        Return returnList
    End Function


End Class
End Namespace
