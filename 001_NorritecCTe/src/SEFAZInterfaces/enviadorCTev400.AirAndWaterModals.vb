' Builds the modal-specific parts of a CTe 4.00 document from SAP Business One recordsets: road
' OCC entries, air modal data and water modal data. Each loader fills a named query template from
' QueryController with the current document's DocEntry and DocObjectCodeEx, or with a parent row's
' Code. It maps every returned row onto the layout classes and attaches the results as arrays on
' the parent object. The air and water loaders first fill their top-level object, then call child
' loaders for the nested arrays. They then serialize the object to UTF-8 XML and parse it back
' into an XmlElement stored in infModal.Any with versaoModal "4.00". Container details also depend
' on _TCTe.infCte.ide.tpServ, so that value must already be set when LoadAquav runs.
Imports System.IO
Imports System.Xml
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.SEFAZInterfaces

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400

#Region "Info Modal"

#Region "Modal Rodoviário"

#Region "OCC"

    ''' <summary>
    ''' Adds one rodoOcc per returned row to rodo.occ. When the query returns no rows, rodo.occ is
    ''' left as it was instead of being set to an empty array.
    ''' </summary>
    Private Sub LoadOcc(ByRef rodo As Layouts.ModalRodoviario.rodo)

        ' The template receives DocEntry as {0} and DocObjectCodeEx as {1}, the same argument
        ' order every document-level loader in this file uses.
        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadOcc.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            ' Rows are gathered in a list because the layout exposes occ as an array and the row
            ' count is not known until the recordset is read.
            Dim lstOsccs As New List(Of Layouts.ModalRodoviario.rodoOcc)

            While Not Rec.EoF

                Dim occ As New Layouts.ModalRodoviario.rodoOcc

                With occ

                    .serie = GetStringValue(Rec.Fields.Item("U_serie").Value, False)
                    .nOcc = GetStringValue(Rec.Fields.Item("U_nOcc").Value, False)
                    .dEmi = GetDateValue(Rec.Fields.Item("U_dEmi").Value)

                End With

                occ.emiOcc = New Layouts.ModalRodoviario.rodoOccEmiOcc

                With occ.emiOcc

                    .CNPJ = GetStringValue(Rec.Fields.Item("U_CNPJ").Value, True)
                    .IE = GetStringValue(Rec.Fields.Item("U_IE").Value, True)
                    ' The UF text is converted into the enum field with a width of 2, matching a
                    ' two-letter state code.
                    ConvertEnum(.UF, GetStringValue(Rec.Fields.Item("U_UF").Value, False), Nothing, 2)
                    .fone = GetStringValue(Rec.Fields.Item("U_fone").Value, False)
                    ' cInt is set only when the column is non-empty and at most 10 characters
                    ' long. A longer value, for example 11 characters, is dropped entirely, not
                    ' truncated, so the element is omitted.
                    If Not String.IsNullOrEmpty(Rec.Fields.Item("U_cInt").Value) Then
                        If Rec.Fields.Item("U_cInt").Value.ToString.Length <= 10 Then
                            .cInt = GetStringValue(Rec.Fields.Item("U_cInt").Value, False)
                        End If
                    End If

                End With

                lstOsccs.Add(occ)

                Rec.MoveNext()

            End While

            rodo.occ = lstOsccs.ToArray

        End If

    End Sub

#End Region

#End Region

#Region "Modal Aéreo"

    ''' <summary>
    ''' Reads only the first row of the air query. With no rows, infCTeNorm.infModal is not assigned
    ''' at all, and the handling and dangerous-goods loaders are never called.
    ''' </summary>
    Private Sub LoadAereo(ByRef infCTeNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAereo.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim aereo As New Layouts.ModalAereo.aereo

            With aereo

                .nMinu = GetStringValue(Rec.Fields.Item("U_nMinu").Value, False)
                .nOCA = GetStringValue(Rec.Fields.Item("U_nOCA").Value, False)
                .dPrevAereo = GetDateValue(Rec.Fields.Item("U_dPrevAereo").Value)

            End With

            aereo.tarifa = New Layouts.ModalAereo.aereoTarifa

            With aereo.tarifa

                ' CL is assigned straight from the field, without the GetStringValue conversion
                ' the neighbouring fields go through.
                .CL = Rec.Fields.Item("U_CL").Value
                .cTar = GetStringValue(Rec.Fields.Item("U_cTar").Value, False)
                ' The tariff value is formatted with 2 decimal places.
                .vTar = GetNumericValue(Rec.Fields.Item("U_vTar").Value, 2, False)

            End With

            ' natCarga is created here only when xDime has text. LoadInfManu creates it later if
            ' it is still Nothing, so both paths share one instance.
            If Not String.IsNullOrEmpty(Rec.Fields.Item("U_xDime").Value) Then

                aereo.natCarga = New Layouts.ModalAereo.aereoNatCarga

                With aereo.natCarga

                    .xDime = GetStringValue(Rec.Fields.Item("U_xDime").Value, False)

                End With

            End If

            ' Both child loaders must run before serialization, because the serialized snapshot is
            ' what ends up in infModal. LoadInfManu throws when no handling rows exist, which
            ' aborts the whole air modal.
            LoadInfManu(aereo)
            LoadPeriAereo(aereo)

            ' The XML text produced here carries the serializer's xsi/xsd namespace declarations,
            ' which GetXmlElement strips before parsing.
            Dim xmlUtf8 = XmlHelper.Serialize(aereo, System.Text.Encoding.UTF8)

            infCTeNorm.infModal = New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfModal

            With infCTeNorm.infModal

                .versaoModal = "4.00"
                .Any = GetXmlElement(xmlUtf8)

            End With

        End If

    End Sub

    ''' <summary>
    ''' Removes the xsi and xsd namespace declarations in either of the two attribute orders, then
    ''' parses the text and returns the root element. The Replace calls match only the exact text
    ''' with a single space between the two declarations. Any other spacing or a lone declaration is
    ''' left in place.
    ''' </summary>
    Public Shared Function GetXmlElement(ByVal XmlUTF8 As String) As XmlElement

        XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

        ' The string is re-encoded to UTF-8 bytes so XmlDocument.Load reads it from a stream
        ' rather than from a string.
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(XmlUTF8)
        Dim stream As New MemoryStream(bytes)
        stream.Flush()
        stream.Position = 0
        Dim XmlDoc As New XmlDocument
        ' With PreserveWhitespace off, indentation between elements is not kept as whitespace
        ' nodes, so the returned element contains only the markup.
        XmlDoc.PreserveWhitespace = False
        XmlDoc.Load(stream)

        Return XmlDoc.DocumentElement

    End Function

    ''' <summary>
    ''' Applies the same namespace cleanup and parsing as GetXmlElement, but returns the whole
    ''' XmlDocument instead of its root element.
    ''' </summary>
    Public Shared Function GetXmlDocument(ByVal XmlUTF8 As String) As XmlDocument

        XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(XmlUTF8)
        Dim stream As New MemoryStream(bytes)
        stream.Flush()
        stream.Position = 0
        Dim XmlDoc As New XmlDocument
        XmlDoc.PreserveWhitespace = False
        XmlDoc.Load(stream)
        Return XmlDoc

    End Function

#Region "InfManu"

    ''' <summary>
    ''' Fills natCarga.cInfManu with one enum value per row, creating natCarga if LoadAereo did not.
    ''' An empty result is treated as an error, not skipped.
    ''' </summary>
    Private Sub LoadInfManu(ByRef aereo As Layouts.ModalAereo.aereo)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadInfManu.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            If aereo.natCarga Is Nothing Then
                aereo.natCarga = New Layouts.ModalAereo.aereoNatCarga
            End If

            Dim lstInfManu As New List(Of Layouts.ModalAereo.aereoNatCargaCInfManu)

            While Not Rec.EoF

                Dim infManu As Layouts.ModalAereo.aereoNatCargaCInfManu
                ' Each row's code is converted using its own string length as the width. A
                ' 2-character value is therefore matched as a 2-character code, with no fixed
                ' padding.
                ConvertEnum(infManu, Rec.Fields.Item("U_cInfManu").Value, Nothing, Rec.Fields.Item("U_cInfManu").Value.ToString.Length)
                lstInfManu.Add(infManu)

                Rec.MoveNext()

            End While

            aereo.natCarga.cInfManu = lstInfManu.ToArray

        Else

            ' This exception propagates out of LoadAereo, so the air modal is never serialized for
            ' a document without handling information.
            Throw New Exception("Modal aéreo exige o preenchimento das 'Informações de manuseio'.")

        End If

    End Sub

#End Region

#Region "InfPerigoso"

    ''' <summary>
    ''' Dangerous-goods entries are optional. With no rows, aereo.peri stays unset and nothing is
    ''' thrown.
    ''' </summary>
    Private Sub LoadPeriAereo(ByRef aereo As Layouts.ModalAereo.aereo)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadPeriAereo.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim lstPeriAereo As New List(Of Layouts.ModalAereo.aereoPeri)

            While Not Rec.EoF

                Dim Peri As New Layouts.ModalAereo.aereoPeri

                With Peri

                    .nONU = GetStringValue(Rec.Fields.Item("U_nONU").Value, False)
                    ' The package total uses 2 decimal places, while qTotProd below uses 4, so the
                    ' two quantities are formatted differently.
                    .qTotEmb = GetNumericValue(Rec.Fields.Item("U_qTotEmb").Value, 2, False)

                    .infTotAP = New Layouts.ModalAereo.aereoPeriInfTotAP
                    .infTotAP.qTotProd = GetNumericValue(Rec.Fields.Item("U_qTotProd").Value, 4, False)
                    ' The unit code is converted with a width of 1.
                    ConvertEnum(.infTotAP.uniAP, Rec.Fields.Item("U_uniAP").Value, Nothing, 1)

                End With

                lstPeriAereo.Add(Peri)

                Rec.MoveNext()

            End While

            aereo.peri = lstPeriAereo.ToArray

        End If

    End Sub

#End Region

#End Region

#Region "Modal Aquaviário"

    ''' <summary>
    ''' Like LoadAereo, this reads only the first row. With no rows, infModal is left unassigned and
    ''' the barge and container loaders do not run.
    ''' </summary>
    Private Sub LoadAquav(ByRef infCTeNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAquav.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim aquav As New Layouts.ModalAquaviario.aquav

            With aquav

                .vPrest = GetNumericValue(Rec.Fields.Item("U_vPrest").Value, 2, False)
                .vAFRMM = GetNumericValue(Rec.Fields.Item("U_vAFRMM").Value, 2, False)
                .xNavio = GetStringValue(Rec.Fields.Item("U_xNavio").Value, False)
                ' The voyage number is formatted with 0 decimals, and True is passed where the
                ' other numeric fields here pass False.
                .nViag = GetNumericValue(Rec.Fields.Item("U_nViag").Value, 0, True)
                ConvertEnum(.direc, Rec.Fields.Item("U_direc").Value, Nothing, 1)
                .irin = GetStringValue(Rec.Fields.Item("U_irin").Value, False)

            End With

            ' Barges and containers are loaded into aquav before serialization. Anything added
            ' after the Serialize call would not reach the XML.
            LoadBalsa(aquav)
            LoadDetCont(aquav)

            Dim xmlUtf8 = XmlHelper.Serialize(aquav, System.Text.Encoding.UTF8)

            infCTeNorm.infModal = New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfModal

            With infCTeNorm.infModal

                .versaoModal = "4.00"
                .Any = GetXmlElement(xmlUtf8)

            End With

        End If

    End Sub

    ''' <summary>
    ''' Adiciona as Balsas no XML.
    ''' </summary>
    ''' <param name="aquav"></param>
    Private Sub LoadBalsa(ByRef aquav As Layouts.ModalAquaviario.aquav)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadBalsa.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim lstBalsa As New List(Of Layouts.ModalAquaviario.aquavBalsa)

            While Not Rec.EoF

                Dim balsa As New Layouts.ModalAquaviario.aquavBalsa

                With balsa

                    .xBalsa = GetStringValue(Rec.Fields.Item("U_xBalsa").Value, False)

                End With

                lstBalsa.Add(balsa)

                Rec.MoveNext()

            End While

            aquav.balsa = lstBalsa.ToArray

        End If

    End Sub

    ''' <summary>
    ''' Adiciona os DetCont no XML.
    ''' </summary>
    ''' <param name="aquav"></param>
    Private Sub LoadDetCont(ByRef aquav As Layouts.ModalAquaviario.aquav)

        ' Containers are loaded only when the service type is Item3 or Item4. For any other type
        ' the method returns before querying, and aquav.detCont stays unset.
        If Not _TCTe.infCte.ide.tpServ = Layouts.CTe.V400.TCTeInfCteIdeTpServ.Item3 AndAlso
            Not _TCTe.infCte.ide.tpServ = Layouts.CTe.V400.TCTeInfCteIdeTpServ.Item4 Then

            Exit Sub

        End If

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadDetCont.R"),
                                          _doc.DocEntry,
                                          _doc.DocObjectCodeEx)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim lstDetCont As New List(Of Layouts.ModalAquaviario.aquavDetCont)

            While Not Rec.EoF

                ' Each container row's Code keys the seal query and the invoice queries for that
                ' container.
                Dim Code As String = Rec.Fields.Item("Code").Value

                Dim detCont As New Layouts.ModalAquaviario.aquavDetCont

                With detCont

                    .nCont = GetStringValue(Rec.Fields.Item("U_nCont").Value, False)

                End With

                ' Seals and invoice references are attached to this container before it is added
                ' to the list, one pair of queries per container row.
                LoadAqLacres(detCont, Code)
                LoadAqNFsNFes(detCont, Code)

                lstDetCont.Add(detCont)

                Rec.MoveNext()

            End While

            aquav.detCont = lstDetCont.ToArray

        End If

    End Sub

    ''' <summary>
    ''' Adiciona os Lacres no XML.
    ''' </summary>
    ''' <param name="DetCont"></param>
    ''' <param name="CodeDetCont"></param>
    Private Sub LoadAqLacres(ByRef DetCont As Layouts.ModalAquaviario.aquavDetCont, CodeDetCont As String)

        ' This template takes only the container Code as {0}, not the document keys.
        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAqLacres.R"),
                                          CodeDetCont)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            Dim lstLacre As New List(Of Layouts.ModalAquaviario.aquavDetContLacre)

            While Not Rec.EoF

                Dim Lacre As New Layouts.ModalAquaviario.aquavDetContLacre

                With Lacre

                    .nLacre = GetStringValue(Rec.Fields.Item("U_nLacre").Value, False)

                End With

                lstLacre.Add(Lacre)

                Rec.MoveNext()

            End While

            DetCont.lacre = lstLacre.ToArray

        End If

        ' The recordset COM object is released once all its rows have been read.
        Helpers.ComObjectHelper.Release(Rec)

    End Sub

    ''' <summary>
    ''' Adiciona as NFs e as NFes nos DetCont no XML.
    ''' </summary>
    ''' <param name="DetCont"></param>
    ''' <param name="CodeDetCont"></param>
    Private Sub LoadAqNFsNFes(ByRef DetCont As Layouts.ModalAquaviario.aquavDetCont, CodeDetCont As String)

        ' The list is typed as Object because infDoc.Items mixes InfNF and InfNFe entries. Paper
        ' invoice rows are added first and electronic ones after, and that order carries into the
        ' array.
        Dim lstInfDoc As New List(Of Object)

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAqNFs.R"),
                                          CodeDetCont)

        Dim Rec As SAPbobsCOM.Recordset
        Rec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec.DoQuery(sql)

        If Not Rec.EoF Then

            While Not Rec.EoF

                Dim InfNF As New Layouts.ModalAquaviario.aquavDetContInfDocInfNF

                With InfNF

                    .serie = GetStringValue(Rec.Fields.Item("U_serie").Value, False)
                    .nDoc = GetStringValue(Rec.Fields.Item("U_ndoc").Value, False)
                    .unidRat = GetNumericValue(Rec.Fields.Item("U_unidRat").Value, 2, False)

                End With

                lstInfDoc.Add(InfNF)

                Rec.MoveNext()

            End While

        End If

        ' The first recordset is released before the second query opens a new one.
        Helpers.ComObjectHelper.Release(Rec)

        sql = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAqNFes.R"),
                            CodeDetCont)

        Dim Rec1 As SAPbobsCOM.Recordset
        Rec1 = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Rec1.DoQuery(sql)

        If Not Rec1.EoF Then

            While Not Rec1.EoF

                Dim InfNFe As New Layouts.ModalAquaviario.aquavDetContInfDocInfNFe

                With InfNFe

                    ' The key is read from the U_chCte column of the NFe query.
                    .chave = GetStringValue(Rec1.Fields.Item("U_chCte").Value, False)
                    .unidRat = GetNumericValue(Rec1.Fields.Item("U_unidRat").Value, 2, False)

                End With

                lstInfDoc.Add(InfNFe)

                Rec1.MoveNext()

            End While

        End If

        Helpers.ComObjectHelper.Release(Rec1)

        ' infDoc is attached only when at least one NF or NFe row exists. Otherwise DetCont.infDoc
        ' stays Nothing, so no empty element is serialized.
        Dim infDoc As New Layouts.ModalAquaviario.aquavDetContInfDoc

        If lstInfDoc.Count > 0 Then

            infDoc.Items = lstInfDoc.ToArray

        End If

        If infDoc.Items IsNot Nothing AndAlso infDoc.Items.Length > 0 Then

            DetCont.infDoc = infDoc

        End If

    End Sub

#End Region

#End Region

End Class

End Namespace
