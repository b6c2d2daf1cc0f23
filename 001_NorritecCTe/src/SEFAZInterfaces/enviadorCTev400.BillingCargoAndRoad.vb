' Reads rows from the SAP Business One company database and the open source document `_doc`, and
' uses them to fill parts of a CT-e version 4.00 structure. Most loaders format a named query with
' the document's DocEntry and DocObjectCodeEx, walk the recordset, and write arrays either into
' the `infCTeNorm` passed in or into the shared `_TCTe`. `LoadCobr` works from the document's down
' payment and installments instead of a query. `LoadCobr` and `LoadInfCTeSupl` read
' identification, emission type, environment and Id values from `_TCTe.infCte`, so those must be
' set before they run. `LoadInfCarga` depends on `_infCarga` having been prepared beforehand.
Imports System.Text
Imports System.Xml.Serialization
Imports Norritec.CTe.Layouts.CTe.V400
Imports Norritec.CTe.Layouts.ModalAereo
Imports Norritec.Cte.Layouts.ModalRodoviario
Imports Norritec.CTe.Classes.KeyPair
Imports Norritec.CTe.Layouts.ModalDutoviario
Imports Norritec.CTe.Layouts.ModalAquaviario
Imports Norritec.CTe.Layouts.ModalFerroviario
Imports Norritec.CTe.Layouts.ModalRodoviarOS
Imports Norritec.CTe.Layouts.Eventos.V100
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.Classes
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports System.Linq

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400



    ''' <summary>
    ''' Appends one previous-document entry holding every paper-document row for this document and
    ''' issuer code. When the query returns no rows, the list is left unchanged.
    ''' </summary>
    Private Sub LoadIdDocAntPap(ByRef l As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt), ByVal CodeEmissor As String)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadIdDocAntPap.R"), _doc.DocEntry, _doc.DocObjectCodeEx, CodeEmissor)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim docAnt As New TCTeInfCteInfCTeNormEmiDocAntIdDocAnt()
            Dim newList As New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap)
            Do While Not oRecordSet.EoF
                Dim item As New TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap
                With item
                    ' The stored type code is turned into the tpDoc enum through ConvertEnum, the
                    ' same helper used later for cUnid and indAlteraToma.
                    ConvertEnum(.tpDoc, oRecordSet.Fields.Item("U_tpDoc").Value, Nothing, 2)
                    .serie = GetStringValue(oRecordSet.Fields.Item("U_serie").Value, False)
                    .subser = GetStringValue(oRecordSet.Fields.Item("U_subser").Value, False)
                    .nDoc = GetStringValue(oRecordSet.Fields.Item("U_nDoc").Value, False)
                    .dEmi = GetDateValue(oRecordSet.Fields.Item("U_dEmi").Value)
                End With
                newList.Add(item)
                oRecordSet.MoveNext()
            Loop
            ' All rows go into the Items of a single IdDocAnt entry, not one entry per row.
            docAnt.Items = newList.ToArray()
            l.Add(docAnt)
        End If
    End Sub


    ''' <summary>
    ''' Same shape as LoadIdDocAntPap, but each row supplies only its access key as chCTe. If both
    ''' loaders find rows for one issuer, the list gains two separate entries.
    ''' </summary>
    Private Sub LoadIdDocAntEle(ByRef l As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt), ByVal CodeEmissor As String)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadIdDocAntEle.R"), _doc.DocEntry, _doc.DocObjectCodeEx, CodeEmissor)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim docAnt As New TCTeInfCteInfCTeNormEmiDocAntIdDocAnt()
            Dim newList As New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle)
            Do While Not oRecordSet.EoF
                Dim item As New TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle
                With item
                    .chCTe = GetStringValue(oRecordSet.Fields.Item("U_chave").Value, False)
                End With
                newList.Add(item)

                oRecordSet.MoveNext()
            Loop
            docAnt.Items = newList.ToArray()
            l.Add(docAnt)
        End If
    End Sub

    ''' <summary>
    ''' Builds one new-vehicle item per row, with unit price and freight rounded to 2 decimals. With
    ''' no rows, veicNovos keeps its previous value.
    ''' </summary>
    Private Sub LoadVeicNovos(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadVeicNovos.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim newList As New List(Of TCTeInfCteInfCTeNormVeicNovos)
            Do While Not oRecordSet.EoF
                Dim item As New TCTeInfCteInfCTeNormVeicNovos
                With item
                    .chassi = GetStringValue(oRecordSet.Fields.Item("U_chassi").Value, False)
                    .cCor = GetStringValue(oRecordSet.Fields.Item("U_cCor").Value, False)
                    .xCor = GetStringValue(oRecordSet.Fields.Item("U_xCor").Value, False)
                    .cMod = GetStringValue(oRecordSet.Fields.Item("U_cMod").Value, False)
                    .vUnit = GetNumericValue(oRecordSet.Fields.Item("U_vUnit").Value, 2, False)
                    .vFrete = GetNumericValue(oRecordSet.Fields.Item("U_vFrete").Value, 2, False)
                End With
                newList.Add(item)
                oRecordSet.MoveNext()
            Loop
            infCTeNorm.veicNovos = newList.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Builds the billing group: an optional down-payment duplicate, then one duplicate per
    ''' installment with a positive total. The invoice totals are the sum of those amounts.
    ''' </summary>
    Private Sub LoadCobr(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)

        Dim installments As SAPbobsCOM.Document_Installments
        ' Reading Installments can fail for some documents, so an exception is treated as if there
        ' were no installments.
        Try
            installments = _doc.Installments
        Catch ex As Exception
            installments = Nothing
        End Try

        If installments IsNot Nothing Then
            If _doc.Installments.Count > 0 Then
                Dim vTProd As Double = 0.0
                Dim dups As New List(Of TCTeInfCteInfCTeNormCobrDup)
                Dim numDetPayTDesc As Integer
                ' A down payment always becomes duplicate number 1. Its due date starts as the
                ' document date.
                If _doc.DownPaymentAmount > 0 Then
                    Dim dVenc As Date = _doc.DocDate
                    If _doc.DownPaymentsToDraw.Count > 0 And _doc.DownPaymentsToDraw.AmountToDraw > 0 Then
                        ' Each pass overwrites dVenc, so the due date ends up as the posting date
                        ' of the last down payment line to draw.
                        For i As Integer = 0 To _doc.DownPaymentsToDraw.Count - 1
                            _doc.DownPaymentsToDraw.SetCurrentLine(i)
                            dVenc = _doc.DownPaymentsToDraw.PostingDate
                        Next
                    End If
                    Dim itmAdiant As New TCTeInfCteInfCTeNormCobrDup
                    itmAdiant.nDup = 1
                    itmAdiant.dVenc = dVenc.ToString("yyyy-MM-dd")
                    itmAdiant.vDup = GetNumericValue(_doc.DownPaymentAmount, 2, False)
                    dups.Add(itmAdiant)
                    vTProd += _doc.DownPaymentAmount
                End If
                ' Shifts installment numbering by one when the down payment already took nDup 1.
                ' For example, a down payment plus three installments gives nDup 1, 2, 3, 4.
                numDetPayTDesc = 0
                If _doc.DownPaymentAmount > 0 Then numDetPayTDesc = 1
                For i As Integer = 0 To _doc.Installments.Count - 1
                    _doc.Installments.SetCurrentLine(i)
                    ' Zero-total installments are skipped, but nDup still comes from the index i.
                    ' With no down payment, installments of 100, 0 and 50 give nDup 1 and 3.
                    If (_doc.Installments.Total > 0.0) Then
                        Dim itmDup As New TCTeInfCteInfCTeNormCobrDup
                        itmDup.nDup = i + 1 + numDetPayTDesc
                        itmDup.dVenc = _doc.Installments.DueDate.ToString("yyyy-MM-dd")
                        itmDup.vDup = GetNumericValue(_doc.Installments.Total, 2, False)
                        dups.Add(itmDup)
                        vTProd += _doc.Installments.Total
                    End If
                Next

                ' The cobr group is only created when at least one duplicate exists. vDesc is
                ' always zero, so vLiq equals vOrig. For example, a down payment of 200 and two
                ' installments of 300 give 800 for both.
                If dups.Count > 0 Then
                    infCTeNorm.cobr = New TCTeInfCteInfCTeNormCobr
                    With infCTeNorm.cobr
                        .fat = New TCTeInfCteInfCTeNormCobrFat()
                        With .fat
                            ' The invoice number joins series and CT number with a hyphen, e.g.
                            ' series 1 and number 123 give "1-123".
                            .nFat = String.Format("{0}-{1}", _TCTe.infCte.ide.serie, _TCTe.infCte.ide.nCT)
                            .vOrig = GetNumericValue(vTProd, 2, True)
                            .vDesc = GetNumericValue(0.0, 2, True)
                            .vLiq = GetNumericValue(vTProd, 2, True)
                        End With

                        .dup = dups.ToArray()
                    End With
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cargo info is attached only when _infCarga was prepared elsewhere. LoadInfq fills its
    ''' quantities first and throws if there are none, so the group is never attached without
    ''' quantities.
    ''' </summary>
    Private Sub LoadInfCarga(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        If _infCarga IsNot Nothing Then
            LoadInfq(_infCarga)
            infCTeNorm.infCarga = _infCarga
        End If
    End Sub

    ''' <summary>
    ''' Each row becomes one quantity entry, with the unit converted to its enum and the amount
    ''' rounded to 4 decimals.
    ''' </summary>
    Private Sub LoadInfq(ByRef infCarga As Layouts.CTe.V400.TCTeInfCteInfCTeNormInfCarga)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadInfq.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim newList As New List(Of Layouts.CTe.V400.TCTeInfCteInfCTeNormInfCargaInfQ)
            Do While Not oRecordSet.EoF
                Dim item As New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfCargaInfQ
                With item
                    ConvertEnum(.cUnid, oRecordSet.Fields.Item("U_cUnid").Value, Nothing, 2)
                    .tpMed = GetStringValue(oRecordSet.Fields.Item("U_tpMed").Value, False)
                    .qCarga = GetNumericValue(oRecordSet.Fields.Item("U_qCarga").Value, 4, False)
                End With
                newList.Add(item)
                oRecordSet.MoveNext()
            Loop
            infCarga.infQ = newList.ToArray
        Else
            ' Having no quantity rows stops the build with a message saying the cargo quantity
            ' information must be filled.
            Throw New Exception("'Informações de quantidades da Carga do CT-e' deve ser preenchido.")
        End If
    End Sub


    ''' <summary>
    ''' Only the first returned row is read. The substituted CT-e key is always copied when a row
    ''' exists.
    ''' </summary>
    Private Sub LoadInfCteSub(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadInfCteSub.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            infCTeNorm.infCteSub = New TCTeInfCteInfCTeNormInfCteSub()
            With infCTeNorm.infCteSub
                .chCte = GetStringValue(oRecordSet.Fields.Item("U_chCte").Value, False)
                ' The change-of-payer indicator is set to "1" only when the flag is "Y". The
                ' Specified flag is passed along so the element is written out; otherwise it stays
                ' absent.
                If oRecordSet.Fields.Item("U_alterToma").Value = "Y" Then
                    ConvertEnum(.indAlteraToma, "1", .indAlteraTomaSpecified, 1)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds the list of parties allowed to obtain the XML, one per row, each identified by
    ''' exactly one document number.
    ''' </summary>
    Private Sub LoadAutXML()
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAutXML.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim newList As New List(Of TCTeInfCteAutXML)
            Do While Not oRecordSet.EoF
                Dim item As New TCTeInfCteAutXML
                With item
                    ' CNPJ wins whenever it is filled. Otherwise the row falls back to CPF, even
                    ' when CPF is also empty.
                    If String.IsNullOrEmpty(oRecordSet.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = ItemChoiceType7.CPF
                        .Item = GetStringValue(oRecordSet.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType7.CNPJ
                        .Item = GetStringValue(oRecordSet.Fields.Item("U_CNPJ").Value, True)
                    End If
                End With
                newList.Add(item)
                oRecordSet.MoveNext()
            Loop
            _TCTe.infCte.autXML = newList.ToArray
        End If
    End Sub

    Private Sub LoadInfNFF()
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadInfNff.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        ' Acts only when rows exist and the emission type is Item3, and only the first row is
        ' read. The solicitation group and the PAA group below are checked separately, so either
        ' one, both or neither may be set.
        If Not oRecordSet.EoF And _TCTe.infCte.ide.tpEmis = TCTeInfCteIdeTpEmis.Item3 Then
            ' Se o valor de xSolic for vazio, então é um CT-e PAA
            'InfCTeSolicNFF
            If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("U_xSolic").Value) Then
                Dim infSolicNFF As New TCTeInfCteInfSolicNFF
                With infSolicNFF
                    .xSolic = GetStringValue(oRecordSet.Fields.Item("U_xSolic").Value, False)
                End With
                _TCTe.infCte.infSolicNFF = infSolicNFF
            End If

            'InfCTePAA
            If Not String.IsNullOrEmpty(oRecordSet.Fields.Item("U_CNPJPAA").Value) Then
                Dim infPAA As New TCTeInfCteInfPAA
                With infPAA
                    .CNPJPAA = GetStringValue(oRecordSet.Fields.Item("U_CNPJPAA").Value, False)
                    Dim SignatureInfPAA As New TCTeInfCteInfPAAPAASignature
                    With SignatureInfPAA
                        ' Signature value, modulus and exponent are stored as Base64 text. A
                        ' stored value that is not valid Base64 makes Convert.FromBase64String
                        ' raise a FormatException.
                        .SignatureValue = Convert.FromBase64String(oRecordSet.Fields.Item("U_SignatureValue").Value)
                        Dim RSAKeyValue As New TRSAKeyValueType
                        With RSAKeyValue
                            .Modulus = Convert.FromBase64String(oRecordSet.Fields.Item("U_Modulus").Value)
                            .Exponent = Convert.FromBase64String(oRecordSet.Fields.Item("U_Exponent").Value)
                        End With
                        .RSAKeyValue = RSAKeyValue
                    End With
                    .PAASignature = SignatureInfPAA
                End With
                _TCTe.infCte.infPAA = infPAA
            End If
        End If
    End Sub

    Private Sub LoadInfCTeSupl()
        ' The QR code URL is looked up by environment, issuer state and emission type number. The
        ' type number is the enum name with "Item" removed, e.g. Item1 gives "1".
        Dim URLQRCode = Controllers.WSSEFAZController.GetWSSefaz("CteQRCode", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TCTe.infCte.ide.tpEmis.ToString.Replace("Item", "")).URL
        ' With no configured URL, infCTeSupl is not set.
        If Not String.IsNullOrEmpty(URLQRCode) Then
            ' Removing the "CTe" prefix from the Id leaves the bare access key used in the query
            ' string.
            Dim CTeChave = _TCTe.infCte.Id.Replace("CTe", "")
            ' Item1 maps to 1 and any other environment to 2, so the result reads like
            ' "<url>?chCTe=<key>&tpAmb=1".
            Dim tpAmb = If(_TCTe.infCte.ide.tpAmb = TCTeInfCteIdeTpAmb.Item1, 1, 2)

            Dim infCTeSupl As New TCTeInfCTeSupl
            With infCTeSupl
                .qrCodCTe = String.Format("{0}?chCTe={1}&tpAmb={2}", URLQRCode, CTeChave, tpAmb)
            End With
            _TCTe.infCTeSupl = infCTeSupl
        End If
    End Sub

    ''' <summary>
    ''' Road-modal data uses only the first row's RNTRC plus the occurrences added by LoadOcc.
    ''' </summary>
    Private Sub LoadRodo(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim sqlQuery As String

        sqlQuery = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadRodo.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRecordSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        oRecordSet.DoQuery(sqlQuery)
        If Not oRecordSet.EoF Then
            Dim rodo As New rodo
            With rodo
                .RNTRC = GetStringValue(oRecordSet.Fields.Item("U_RNTRC").Value, False)
            End With
            LoadOcc(rodo)

            ' The rodo object is serialized to a UTF-8 XML string and embedded as the Any element
            ' of infModal, tagged with modal version "4.00". With no rows, infModal is left
            ' untouched.
            Dim any As String = XmlHelper.Serialize(rodo, Encoding.UTF8)

            infCTeNorm.infModal = New TCTeInfCteInfCTeNormInfModal()
            With infCTeNorm.infModal
                .versaoModal = "4.00"
                .Any = GetXmlElement(any)
            End With

        End If
    End Sub
End Class
End Namespace
