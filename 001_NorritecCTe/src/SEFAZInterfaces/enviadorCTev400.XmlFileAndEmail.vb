' Writes a stored CT-e event's sent or returned XML to disk and e-mails it to the business
' partners tied to that event, and checks whether a document has a cancellation record. Event rows
' are read by event code through named queries. envCTeEmail collects recipients through
' GetPNSendEmail and each partner's contacts, then calls SaveXml to write the attachment into a
' temporary folder. It may add a generated DACTE PDF, sends the message, and finally flags the
' event row as sent. SaveXml needs the event row to exist, and the target directory must exist
' before it is called.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Linq
Imports SAPbobsCOM
Imports System.Math

Namespace SEFAZInterfaces
    Partial Public Class enviadorCTev400
        ''' <summary>
        ''' Formats the named query with the document entry and object type and returns True as soon
        ''' as it yields at least one row; the company passed by reference is only used to obtain
        ''' the recordset.
        ''' </summary>
        Public Shared Function CTeCancelled(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Boolean
            Dim sqlstr As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.CTeCancelled.R"), DocEntry, ObjType)
            Dim oRecordSet As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRecordSet.DoQuery(sqlstr)
            Return Not oRecordSet.EoF
        End Function

        ''' <summary>
        ''' Same check through direct database access: the document values are handed to the query
        ''' lookup as extra arguments rather than formatted here, and the result counts as found
        ''' only when the returned value is neither Nothing nor DBNull.
        ''' </summary>
        Public Shared Function CTeCancelledBySa(DocEntry As Integer, ObjType As Integer) As Boolean
            Dim sqlstr As String = Controllers.QueryController.GetQuery("enviCTe.CTeCancelled.R", CStr(DocEntry), CStr(ObjType))
            Dim SQL = Controllers.DirectAccessController.GetValue(sqlstr)
            If SQL IsNot Nothing AndAlso SQL IsNot DBNull.Value Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the full path of the written file so callers can attach or open it; "E" selects
        ''' the sent XML, and any other character selects the returned XML.
        ''' </summary>
        Public Shared Function SaveXml(EventCode As String, DirDacte As String, XmlEnvioRetorno As Char, ByRef c As SAPbobsCOM.Company, Optional OpenXml As Boolean = False, Optional DirAux As String = Nothing) As String
            ' The event code is quote-escaped before being placed in the query text.
            Dim sqlstr As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.SaveXml.R"), EscapeSql(EventCode))

            Dim oRecordSet As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRecordSet.DoQuery(sqlstr)
            If oRecordSet.EoF Then
                Throw New Exception("Evento não encontrado.")
            End If

            ' An alternate directory replaces the configured one entirely, so the existence check
            ' below applies to it instead.
            If Not String.IsNullOrEmpty(DirAux) Then
                DirDacte = DirAux
            End If

            If Not My.Computer.FileSystem.DirectoryExists(DirDacte) Then
                Throw New Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
            End If

            ' IIf reads both fields before choosing one, so both columns must exist in the query
            ' result even though only one is used.
            Dim Xml As String = IIf(XmlEnvioRetorno = "E", oRecordSet.Fields.Item("U_XmlEnv").Value, oRecordSet.Fields.Item("U_XmlRet").Value)
            If String.IsNullOrEmpty(Xml) Then
                Throw New Exception("Xml não encontrado/gerado.")
            End If

            Dim FolderAuthorized As String = String.Format("{0}\LORLEZA-XML", DirDacte)
            ' Only the LORLEZA-XML subfolder is created here; its parent must already exist.
            If Not My.Computer.FileSystem.DirectoryExists(FolderAuthorized) Then
                My.Computer.FileSystem.CreateDirectory(FolderAuthorized)
            End If

            Dim NameXML As String

            ' Returned XML of recognized accepted outcomes gets a fixed name keyed by access key
            ' or receipt number, so writing it again overwrites the same file; for example, event
            ' type CteRetRecepcao with status 100 and "R" gives
            ' "<dir>\LORLEZA-XML\CTe<chCTe>.xml".
            If oRecordSet.Fields.Item("U_tpEvento").Value = "CteRetRecepcao" And oRecordSet.Fields.Item("U_cStat").Value = 100 And XmlEnvioRetorno = "R" Then
                NameXML = String.Format("{0}\CTe{1}.xml", FolderAuthorized, oRecordSet.Fields.Item("U_chCTe").Value)
            ElseIf oRecordSet.Fields.Item("U_tpEvento").Value = "CteRecepcaoEvento" And XmlEnvioRetorno = "R" And (oRecordSet.Fields.Item("U_cStat").Value = 101 Or oRecordSet.Fields.Item("U_cStat").Value = 134 Or oRecordSet.Fields.Item("U_cStat").Value = 135 Or oRecordSet.Fields.Item("U_cStat").Value = 136) Then
                NameXML = String.Format("{0}\{1}-procEventoCTe.xml", FolderAuthorized, oRecordSet.Fields.Item("U_nRec").Value)
            ElseIf oRecordSet.Fields.Item("U_tpEvento").Value = "CteInutilizacao" And oRecordSet.Fields.Item("U_cStat").Value = 102 And XmlEnvioRetorno = "R" Then
                NameXML = String.Format("{0}\{1}-procInutCTe.xml", FolderAuthorized, oRecordSet.Fields.Item("U_nRec").Value)
            Else
                ' Every other case builds a name from type, direction, sequence, document entry,
                ' object type and event code, so each event code gets its own file; for example,
                ' type X, "E", sequence 1, entry 15, object 13 and code 7 give
                ' "X-E-1-15-13-7.xml".
                NameXML = String.Format("{0}\{1}-{2}-{3}-{4}-{5}-{6}.xml", FolderAuthorized, oRecordSet.Fields.Item("U_tpEvento").Value, XmlEnvioRetorno, oRecordSet.Fields.Item("U_nSeqEvento").Value, oRecordSet.Fields.Item("U_DocEntry").Value, oRecordSet.Fields.Item("U_ObjType").Value, EventCode)
            End If
            ' Append is False, so an existing file with the same name is replaced, and the text is
            ' written as UTF-8.
            My.Computer.FileSystem.WriteAllText(NameXML, Xml, False, System.Text.Encoding.UTF8)
            If OpenXml Then
                Controllers.UIController.OpenFile(NameXML)
            End If

            Return NameXML
        End Function

        ''' <summary>
        ''' Config is ByRef: when the caller passes Nothing, the configuration loaded for the
        ''' document's branch is handed back to the caller.
        ''' </summary>
        Public Shared Sub envCTeEmail(EventCode As String, Optional ByRef Config As Models.ConfigCTeModel = Nothing)
            Try
                Dim sqlstr As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.envCTeEmail.R"), EscapeSql(EventCode))
                Dim oRecordSet As SAPbobsCOM.Recordset = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                oRecordSet.DoQuery(sqlstr)
                If oRecordSet.EoF Then
                    Throw New Exception("Evento não encontrado.")
                End If

                ' The status is kept as a string and compared as text below, so "0" and the listed
                ' codes must match the stored representation.
                Dim _cStat As String = oRecordSet.Fields.Item("U_cStat").Value
                Dim _xMotivo As String = oRecordSet.Fields.Item("U_xMotivo").Value
                Dim _DocEntry As Integer = oRecordSet.Fields.Item("U_DocEntry").Value
                Dim _ObjType As Integer = oRecordSet.Fields.Item("U_ObjType").Value
                Dim _Id As String = oRecordSet.Fields.Item("U_chCTe").Value

                If Not My.Computer.Network.IsAvailable Then
                    Throw New Exception("Rede indisponível.")
                End If

                ' A zero status is rejected before the allowed-status list is consulted.
                If _cStat = "0" Then
                    Throw New Exception("Status não permite envio.")
                End If

                Dim validCodesToSend As String = "100,101,102,134,135,136"
                If validCodesToSend.IndexOf(_cStat) = -1 Then
                    Throw New Exception("Status não permite envio.")
                End If

                ' Recipients are gathered in first-seen order; an address is added once, and only
                ' contacts flagged "Y" with a non-empty e-mail are considered.
                Dim EmailAdd As New List(Of String)

                Dim listPN As List(Of String) = GetPNSendEmail(EventCode)

                Dim oBP As SAPbobsCOM.BusinessPartners = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
                ' Partner codes that GetByKey cannot load are skipped silently, while an invalid
                ' address on a flagged contact aborts the whole send with an error naming that
                ' partner.
                For Each cardcode In listPN
                    If oBP.GetByKey(cardcode) Then
                        For l As Integer = 0 To oBP.ContactEmployees.Count - 1
                            oBP.ContactEmployees.SetCurrentLine(l)
                            If oBP.ContactEmployees.UserFields.Fields.Item("U_LORLEZA_CTe_RecebeCTe").Value = "Y" Then
                                If Not String.IsNullOrEmpty(oBP.ContactEmployees.E_Mail) Then
                                    Dim emailRepeated As Boolean = False
                                    For Each emailAdded In EmailAdd
                                        If emailAdded = oBP.ContactEmployees.E_Mail Then
                                            emailRepeated = True
                                            Exit For
                                        End If
                                    Next

                                    If Not emailRepeated Then
                                        If Helpers.EmailTriggerHelper.IsValid(oBP.ContactEmployees.E_Mail) Then
                                            EmailAdd.Add(oBP.ContactEmployees.E_Mail)
                                        Else
                                            Throw New Exception($"E-mail '{oBP.ContactEmployees.E_Mail}' do PN '{oBP.CardCode}-{oBP.CardName}' é inválido.")
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

                ' No message is sent when no flagged contact with an address was found on any
                ' partner.
                If EmailAdd.Count = 0 Then
                    Throw New Exception("Não foi encontrado e-mails válidos para o envio do CT-e.")
                End If

                ' The object type stored on the event row is used directly as the business object
                ' type to load, so it must name a document object.
                Dim oDoc As SAPbobsCOM.Documents = SubMain.SBOCompany.GetBusinessObject(_ObjType)
                If Not oDoc.GetByKey(_DocEntry) Then
                    Throw New Exception("Documento não encontrado.")
                End If

                If Config Is Nothing Then
                    Config = Controllers.ConfigCTeController.GetConfigCTe(oDoc.BPL_IDAssignedToInvoice)
                End If

                ' The subject line is built from the document's year, series and sequence number,
                ' for example "CTe - Ano 2024 Serie 1 Nro 55 "; the same text is also embedded in
                ' the body.
                Dim yyyy As String = oDoc.DocDate.ToString("yyyy")
                Dim Series As String = oDoc.SeriesString
                Dim Num As String = oDoc.SequenceSerial
                Dim DocSerieNum As String = String.Format("CTe - Ano {0} Serie {1} Nro {2} ", yyyy, Series, Num)
                Dim DocID As String = String.Empty
                If Not String.IsNullOrEmpty(_Id) Then
                    DocID = String.Format("Chave de acesso: {0}", _Id)
                End If

                ' Placeholder 3 is a newline, so the body runs: the issuer sentence, a blank line,
                ' the subject text, the access-key line (empty when no key is stored), status, and
                ' description, followed by the optional complementary text after another blank
                ' line.
                Dim Body As String = String.Format("Segue anexo evento emitido pela empresa {0}.{3}{3}{4}{3}{5}{3}Status do Evento: {1}{3}Descrição do evento: {2}", Config.Issuer.RS, _cStat, _xMotivo, ControlChars.NewLine, DocSerieNum, DocID)
                If Not String.IsNullOrEmpty(Config.EmailDescComplementar) Then
                    Body = String.Format("{0}{2}{2}{1}", Body, Config.EmailDescComplementar, ControlChars.NewLine)
                End If

                ' The temporary attachment folder sits next to the executable and is created
                ' first, because SaveXml requires its base directory to exist already.
                Dim DirTMP As String = String.Format("{0}\AnexoEmailTMP", My.Application.Info.DirectoryPath)
                If Not My.Computer.FileSystem.DirectoryExists(DirTMP) Then
                    My.Computer.FileSystem.CreateDirectory(DirTMP)
                End If

                ' For statuses 134, 135 and 136 the sent XML is attached; every other allowed
                ' status attaches the returned XML.
                Dim EnviaRetorno As String = "R"
                If _cStat = "134" Or _cStat = "135" Or _cStat = "136" Then
                    EnviaRetorno = "E"
                End If

                ' SaveXml is pointed at the temporary folder, so the attachment lands in its
                ' subfolder there rather than in the configured DACTE directory.
                Dim AttachXML As String = SaveXml(EventCode, Config.DirDacte, EnviaRetorno, SubMain.SBOCompany, False, DirTMP)

                ' The PDF is generated only when the configuration asks for it and the status is
                ' exactly "100"; the send happens inside the Using block so the generator's PDF
                ' path is read before the generator is disposed.
                If Config.EnviaPDFPN And _cStat = "100" Then
                    Using x As New Controllers.DACTeCreatorBySa(oDoc.DocEntry, oDoc.DocObjectCodeEx, oDoc.BPL_IDAssignedToInvoice, "57", "2", Config)
                        x.Generate(False)
                        Helpers.EmailTriggerHelper.Send(Config, EmailAdd, DocSerieNum, Body, AttachXML, x.PathPDFDACTe, False)
                    End Using
                Else
                    Helpers.EmailTriggerHelper.Send(Config, EmailAdd, DocSerieNum, Body, AttachXML, Nothing, False)
                End If

                ' The sent flag is set only after Send returns without throwing; if the event row
                ' is not found by its key, nothing is recorded.
                Dim oTable As SAPbobsCOM.UserTable = Controllers.UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", Nothing)
                If oTable.GetByKey(EventCode) Then
                    oTable.UserFields.Fields.Item("U_EnvPN").Value = "Y"
                    oTable.Update()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the distinct, non-empty partner codes from five columns of every row of the
        ''' named query, in first-appearance order; for example, a row with PNNF C1, REM C1 and DEST
        ''' C2 yields C1, C2.
        ''' </summary>
        Private Shared Function GetPNSendEmail(EventCode As String) As List(Of String)
            Dim listPN As New List(Of String)

            Dim sqlstr As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.GetPNSendEmail.R"), EscapeSql(EventCode))
            Dim oRecordSet As SAPbobsCOM.Recordset = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRecordSet.DoQuery(sqlstr)
            If Not oRecordSet.EoF Then
                ' Each of the five blocks below repeats the same steps for one column: look for
                ' the value in the list, and add it only if it is absent and not empty.
                While Not oRecordSet.EoF
                    Dim valid As Boolean = False
                    For Each pn In listPN
                        If pn = oRecordSet.Fields.Item("PNNF").Value Then
                            valid = True
                            Exit For
                        End If
                    Next

                    If Not valid Then
                        If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("PNNF").Value) Then
                            listPN.Add(oRecordSet.Fields.Item("PNNF").Value)
                        End If
                    End If

                    ' The flag is reset before each column so a match in the previous column does
                    ' not suppress this one.
                    valid = False
                    For Each pn In listPN
                        If pn = oRecordSet.Fields.Item("REM").Value Then
                            valid = True
                            Exit For
                        End If
                    Next

                    If Not valid Then
                        If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("REM").Value) Then
                            listPN.Add(oRecordSet.Fields.Item("REM").Value)
                        End If
                    End If

                    valid = False
                    For Each pn In listPN
                        If pn = oRecordSet.Fields.Item("EXPED").Value Then
                            valid = True
                            Exit For
                        End If
                    Next

                    If Not valid Then
                        If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("EXPED").Value) Then
                            listPN.Add(oRecordSet.Fields.Item("EXPED").Value)
                        End If
                    End If

                    valid = False
                    For Each pn In listPN
                        If pn = oRecordSet.Fields.Item("RECEB").Value Then
                            valid = True
                            Exit For
                        End If
                    Next

                    If Not valid Then
                        If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("RECEB").Value) Then
                            listPN.Add(oRecordSet.Fields.Item("RECEB").Value)
                        End If
                    End If

                    valid = False
                    For Each pn In listPN
                        If pn = oRecordSet.Fields.Item("DEST").Value Then
                            valid = True
                            Exit For
                        End If
                    Next

                    If Not valid Then
                        If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("DEST").Value) Then
                            listPN.Add(oRecordSet.Fields.Item("DEST").Value)
                        End If
                    End If

                    ' Without advancing, the loop would never reach EoF.
                    oRecordSet.MoveNext()
                End While
            End If

            Return listPN
        End Function

        ''' <summary>
        ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
        ''' a'b becomes a''b; Nothing is passed through unchanged.
        ''' </summary>
        Private Shared Function EscapeSql(value As String) As String
            If value Is Nothing Then
                Return Nothing
            End If
            Return value.Replace("'", "''")
        End Function
    End Class
End Namespace
