' Private routines fill sections of the CT-e version 3.00 document that the class builds: previous
' transport documents, new vehicles, billing, cargo quantities, substitution data, authorized XML
' readers, the QR-code supplement and the road modal. Most of them follow one pattern. Each gets a
' named SQL template from QueryController and fills it with the current document's DocEntry and
' DocObjectCodeEx, and sometimes an issuer code. It runs the query on a DI API Recordset, maps
' each row's U_ fields into layout objects, and assigns the result only when rows come back. They
' share the class state _doc, _SBOCompany, _TCTe, _TEnviCTe, _Config and _infCarga, and LoadCobr
' and LoadInfCTeSupl read _TCTe.infCte.ide and Id, so those must be filled before they run.
Imports System.Text
Imports SAPbobsCOM
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Models
Imports Norritec.CTe.Helpers
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports Norritec.CTe.Controllers

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300

    ''' <summary>
    ''' Adds at most one idDocAnt group to l, holding every paper previous-document row returned for
    ''' CodeEmissor; when the query returns no rows, l is left unchanged.
    ''' </summary>
    Private Sub LoadIdDocAntPap(ByRef l As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt), CodeEmissor As String)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadIdDocAntPap.R")
        ' The template is expected to use {0} for DocEntry, {1} for the object code and {2} for
        ' the issuer code; a template with other placeholders would format wrongly or throw.
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx, CodeEmissor)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim oCTeInfCteInfCTeNormEmiDocAntIdDocAnt = New TCTeInfCteInfCTeNormEmiDocAntIdDocAnt
            Dim oList = New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap)
            While Not oRs.EoF
                Dim oIdDocAntPap As New TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap
                With oIdDocAntPap
                    ' The row value is converted into the tpDoc enum through ConvertEnum rather
                    ' than assigned directly, because the layout field is typed as an enum.
                    ConvertEnum(.tpDoc, oRs.Fields.Item("U_tpDoc").Value, Nothing, 2)
                    .serie = GetStringValue(oRs.Fields.Item("U_serie").Value, False)
                    .subser = GetStringValue(oRs.Fields.Item("U_subser").Value, False)
                    .nDoc = GetStringValue(oRs.Fields.Item("U_nDoc").Value, False)
                    .dEmi = GetDateValue(oRs.Fields.Item("U_dEmi").Value)
                End With
                oList.Add(oIdDocAntPap)
                oRs.MoveNext()
            End While
            ' All paper rows share one group, so two calls for the same issuer would add two
            ' separate groups.
            oCTeInfCteInfCTeNormEmiDocAntIdDocAnt.Items = oList.ToArray
            l.Add(oCTeInfCteInfCTeNormEmiDocAntIdDocAnt)
        End If

    End Sub

    ''' <summary>
    ''' Works like LoadIdDocAntPap, but each row contributes only the key read from U_chave, and the
    ''' group it adds holds electronic references.
    ''' </summary>
    Private Sub LoadIdDocAntEle(ByRef l As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt), CodeEmissor As String)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadIdDocAntEle.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx, CodeEmissor)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim oCTeInfCteInfCTeNormEmiDocAntIdDocAnt = New TCTeInfCteInfCTeNormEmiDocAntIdDocAnt
            Dim oList = New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle)
            While Not oRs.EoF
                Dim oIdDocAntEle As New TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle
                With oIdDocAntEle
                    .chCTe = GetStringValue(oRs.Fields.Item("U_chave").Value, False)
                End With
                oList.Add(oIdDocAntEle)
                oRs.MoveNext()
            End While
            oCTeInfCteInfCTeNormEmiDocAntIdDocAnt.Items = oList.ToArray
            l.Add(oCTeInfCteInfCTeNormEmiDocAntIdDocAnt)
        End If
    End Sub


    ''' <summary>
    ''' Creates one veicNovos entry per row, with vUnit and vFrete formatted to 2 decimals; with no
    ''' rows, veicNovos keeps whatever it held before.
    ''' </summary>
    Private Sub LoadVeicNovos(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadVeicNovos.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim oList = New List(Of TCTeInfCteInfCTeNormVeicNovos)
            While Not oRs.EoF
                Dim oVeicNovos As New TCTeInfCteInfCTeNormVeicNovos
                With oVeicNovos
                    .chassi = GetStringValue(oRs.Fields.Item("U_chassi").Value, False)
                    .cCor = GetStringValue(oRs.Fields.Item("U_cCor").Value, False)
                    .xCor = GetStringValue(oRs.Fields.Item("U_xCor").Value, False)
                    .cMod = GetStringValue(oRs.Fields.Item("U_cMod").Value, False)
                    .vUnit = GetNumericValue(oRs.Fields.Item("U_vUnit").Value, 2, False)
                    .vFrete = GetNumericValue(oRs.Fields.Item("U_vFrete").Value, 2, False)
                End With
                oList.Add(oVeicNovos)
                oRs.MoveNext()
            End While
            infCTeNorm.veicNovos = oList.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Builds cobr from the document itself rather than a query. For example, a down payment of 100
    ''' and installments of 300, 0 and 200 produce dup 1 = 100, dup 2 = 300 and dup 4 = 200 (the
    ''' zero installment is skipped but its number is consumed), giving vOrig = vLiq = 600 and vDesc
    ''' = 0.
    ''' </summary>
    Private Sub LoadCobr(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim oIns As SAPbobsCOM.Document_Installments
        Dim oDup As List(Of TCTeInfCteInfCTeNormCobrDup)
        Dim totDoc As Double
        Dim adPlus As Integer

        ' Reading Installments can throw for some document objects; that case is treated the same
        ' as having no installments.
        Try
            oIns = _doc.Installments
        Catch
            oIns = Nothing
        End Try

        If oIns Is Nothing = False Then
            ' From here on the code reads _doc.Installments again rather than oIns.
            If _doc.Installments.Count > 0 Then
                totDoc = 0
                oDup = New List(Of TCTeInfCteInfCTeNormCobrDup)

                Dim oDueDate As DateTime

                If _doc.DownPaymentAmount > 0 Then
                    oDueDate = _doc.DocDate
                    ' When down payments are drawn, the loop leaves oDueDate at the posting date
                    ' of the last line; otherwise the document date is kept. The non-short-circuit
                    ' And evaluates both conditions.
                    If _doc.DownPaymentsToDraw.Count > 0 And _doc.DownPaymentsToDraw.AmountToDraw > 0 Then
                        For z = 0 To _doc.DownPaymentsToDraw.Count - 1
                            _doc.DownPaymentsToDraw.SetCurrentLine(z)
                            oDueDate = _doc.DownPaymentsToDraw.PostingDate
                        Next
                    End If
                    Dim oDupAdt As TCTeInfCteInfCTeNormCobrDup = New TCTeInfCteInfCTeNormCobrDup
                    oDupAdt.nDup = 1
                    ' The dVenc date format is yyyy-MM-dd.
                    oDupAdt.dVenc = oDueDate.ToString("yyyy-MM-dd")
                    oDupAdt.vDup = GetNumericValue(_doc.DownPaymentAmount, 2, False)
                    oDup.Add(oDupAdt)

                    totDoc = totDoc + _doc.DownPaymentAmount
                End If

                ' adPlus shifts installment numbering by one, because a down-payment duplicate
                ' already uses nDup 1.
                adPlus = 0

                If _doc.DownPaymentAmount > 0 Then
                    adPlus = 1
                End If

                For i = 0 To Me._doc.Installments.Count - 1
                    _doc.Installments.SetCurrentLine(i)
                    ' Installments with a total of zero or less produce no duplicate and add
                    ' nothing to totDoc, but nDup still comes from the index i.
                    If Me._doc.Installments.Total > 0 Then
                        Dim oDupNew As TCTeInfCteInfCTeNormCobrDup = New TCTeInfCteInfCTeNormCobrDup
                        oDupNew.nDup = i + 1 + adPlus
                        oDupNew.dVenc = Me._doc.Installments.DueDate.ToString("yyyy-MM-dd")
                        oDupNew.vDup = GetNumericValue(Me._doc.Installments.Total, 2, False)
                        oDup.Add(oDupNew)

                        totDoc = totDoc + Me._doc.Installments.Total
                    End If
                Next

                ' cobr is created only if at least one duplicate exists, so a document whose
                ' installments are all zero gets no billing group.
                If oDup.Count > 0 Then
                    infCTeNorm.cobr = New TCTeInfCteInfCTeNormCobr
                    With infCTeNorm.cobr
                        .fat = New TCTeInfCteInfCTeNormCobrFat
                        With .fat
                            ' The invoice number combines the series and CT-e number, e.g. series
                            ' 1 and number 250 give "1-250", so ide must already be filled.
                            .nFat = $"{_TCTe.infCte.ide.serie}-{_TCTe.infCte.ide.nCT}"
                            .vOrig = GetNumericValue(totDoc, 2, True)
                            .vDesc = GetNumericValue(0.0, 2, True)
                            .vLiq = GetNumericValue(totDoc, 2, True)
                        End With
                        .dup = oDup.ToArray
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Attaches the shared _infCarga only when it is set, after LoadInfq has written quantity rows
    ''' into that same object.
    ''' </summary>
    Private Sub LoadInfCarga(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        If _infCarga Is Nothing = False Then
            LoadInfq(_infCarga)
            infCTeNorm.infCarga = _infCarga
        End If
    End Sub

    ''' <summary>
    ''' At least one quantity row is required. With no rows it throws, which stops the build of any
    ''' document that has _infCarga set; qCarga keeps 4 decimals.
    ''' </summary>
    Private Sub LoadInfq(ByRef infCarga As TCTeInfCteInfCTeNormInfCarga)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadInfq.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim oList = New List(Of TCTeInfCteInfCTeNormInfCargaInfQ)
            While Not oRs.EoF
                Dim oInfQ As New TCTeInfCteInfCTeNormInfCargaInfQ
                With oInfQ
                    ConvertEnum(.cUnid, oRs.Fields.Item("U_cUnid").Value, Nothing, 2)
                    .tpMed = GetStringValue(oRs.Fields.Item("U_tpMed").Value, False)
                    .qCarga = GetNumericValue(oRs.Fields.Item("U_qCarga").Value, 4, False)
                End With
                oList.Add(oInfQ)
                oRs.MoveNext()
            End While
            infCarga.infQ = oList.ToArray
        Else
            Throw New Exception("'Informações de quantidades da Carga do CT-e' deve ser preenchido.")
        End If
    End Sub

    ''' <summary>
    ''' Only the first returned row is used. The key comes from U_chCte, and U_refCteAnu fills Item
    ''' when present.
    ''' </summary>
    Private Sub LoadInfCteSub(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadInfCteSub.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            infCTeNorm.infCteSub = New TCTeInfCteInfCTeNormInfCteSub
            With infCTeNorm.infCteSub
                .chCte = GetStringValue(oRs.Fields.Item("U_chCte").Value, False)
                If String.IsNullOrEmpty(oRs.Fields.Item("U_refCteAnu").Value) = False Then
                    .Item = oRs.Fields.Item("U_refCteAnu").Value
                End If

                ' When U_tomaICMS is "1", the tomaICMS object replaces any U_refCteAnu value
                ' already placed in Item, so tomaICMS takes precedence.
                If oRs.Fields.Item("U_tomaICMS").Value = "1" Then
                    Dim oTmp = New TCTeInfCteInfCTeNormInfCteSubTomaICMS
                    With oTmp
                        ' The reference type is chosen in order: NF-e key first, then CT-e key,
                        ' and a paper note built from the row's remaining fields only when both
                        ' keys are empty.
                        If String.IsNullOrEmpty(oRs.Fields.Item("U_refNFe").Value) = False Then
                            .ItemElementName = ItemChoiceType7.refNFe
                            .Item = GetStringValue(oRs.Fields.Item("U_refNFe").Value, False)
                        Else
                            If String.IsNullOrEmpty(oRs.Fields.Item("U_refCte").Value) = False Then
                                .ItemElementName = ItemChoiceType7.refCte
                                .Item = GetStringValue(oRs.Fields.Item("U_refCte").Value, False)
                            Else
                                .ItemElementName = ItemChoiceType7.refNF
                                Dim oTmpRef = New TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF
                                With oTmpRef
                                    ' CPF is used only when CNPJ is empty, so a row holding both
                                    ' sends the CNPJ.
                                    If String.IsNullOrEmpty(oRs.Fields.Item("U_CNPJ").Value) Then
                                        .ItemElementName = ItemChoiceType6.CPF
                                        .Item = GetStringValue(oRs.Fields.Item("U_CPF").Value, True)
                                    Else
                                        .ItemElementName = ItemChoiceType6.CNPJ
                                        .Item = GetStringValue(oRs.Fields.Item("U_CNPJ").Value, True)
                                    End If
                                    ' The model is left-padded to two characters before
                                    ' conversion, e.g. "1" becomes "01".
                                    ConvertEnum(.mod, GetStringValue(oRs.Fields.Item("U_mod").Value.ToString.PadLeft(2, "0"c), False), Nothing, 2)
                                    .serie = GetStringValue(oRs.Fields.Item("U_serie").Value, False)
                                    .subserie = GetStringValue(oRs.Fields.Item("U_subserie").Value, False)
                                    .nro = GetStringValue(oRs.Fields.Item("U_nro").Value, False)
                                    .valor = GetNumericValue(oRs.Fields.Item("U_valor").Value, 2, False)
                                    .dEmi = GetDateValue(oRs.Fields.Item("U_dEmi").Value)
                                End With
                                .Item = oTmpRef
                            End If
                        End If
                    End With
                    .Item = oTmp
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Writes one autXML entry per row directly onto _TCTe; each entry uses the CNPJ, or the CPF
    ''' when the CNPJ is empty. With no rows, autXML is not touched.
    ''' </summary>
    Private Sub LoadAutXML()
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadAutXML.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim oList = New List(Of TCTeInfCteAutXML)
            While Not oRs.EoF
                Dim oTmp = New TCTeInfCteAutXML
                With oTmp
                    If String.IsNullOrEmpty(oRs.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = ItemChoiceType8.CPF
                        .Item = GetStringValue(oRs.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType8.CNPJ
                        .Item = GetStringValue(oRs.Fields.Item("U_CNPJ").Value, True)
                    End If
                End With
                oList.Add(oTmp)
                oRs.MoveNext()
            End While
            _TCTe.infCte.autXML = oList.ToArray
        End If
    End Sub

    Private Sub LoadInfCTeSupl()
        ' The QR-code URL is looked up by environment, issuer state and the emission type of the
        ' first CT-e in the batch. The enum name has its "Item" prefix removed, so Item1 becomes
        ' "1".
        Dim urlQRCode = WSSEFAZController.GetWSSefaz("CteQRCode", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TEnviCTe.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", "")).URL
        ' With no URL configured, infCTeSupl is left unset.
        If String.IsNullOrEmpty(urlQRCode) = False Then
            ' Removing the "CTe" prefix from the Id leaves the access key used in the query
            ' string.
            Dim id = _TCTe.infCte.Id.Replace("CTe", "")
            ' Only TAmb.Item1 maps to 1; every other value maps to 2.
            Dim tpAmb = If(_TCTe.infCte.ide.tpAmb = TAmb.Item1, 1, 2)
            ' The result takes the form URL?chCTe=key&tpAmb=2.
            Dim infCTeSupl = New TCTeInfCTeSupl With {
                .qrCodCTe = $"{urlQRCode}?chCTe={id}&tpAmb={tpAmb}"
            }
            _TCTe.infCTeSupl = infCTeSupl
        End If
    End Sub

    ''' <summary>
    ''' Uses only the first row. RNTRC is set, then LoadOcc fills the same object before
    ''' serialization, so its changes end up in the XML. The object is serialized as UTF-8 and
    ''' stored as an XmlElement in infModal.Any with modal version 3.00; when there are no rows,
    ''' infModal is not set.
    ''' </summary>
    Private Sub LoadRodo(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim oRs As Recordset
        Dim strSQL As String
        strSQL = QueryController.GetQuery("enviCTe.LoadRodo.R")
        strSQL = String.Format(strSQL, _doc.DocEntry, _doc.DocObjectCodeEx)
        oRs = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRs.DoQuery(strSQL)
        If Not oRs.EoF Then
            Dim orodo = New Layouts.ModalRodoviario.rodo
            With orodo
                .RNTRC = GetStringValue(oRs.Fields.Item("U_RNTRC").Value, False)
            End With
            LoadOcc(orodo)
            Dim strModal = XmlHelper.Serialize(orodo, Encoding.UTF8)
            infCTeNorm.infModal = New TCTeInfCteInfCTeNormInfModal With {
                .versaoModal = "3.00",
                .Any = GetXmlElement(strModal)
            }
        End If
    End Sub

End Class
End Namespace
