' Builds the road occurrence list and the air and waterway modal sections of a CT-e 3.00 from rows
' returned by named queries. Each query is looked up through QueryController and formatted with
' the current document's DocEntry and DocObjectCodeEx, or with a container Code for the
' container-level queries. Each Load method then walks an SAPbobsCOM recordset and fills layout
' objects. LoadAereo and LoadAquav fill their child parts first, serialize the finished modal
' object to UTF-8 XML, turn it into an XmlElement through GetXmlElement and attach it to
' infModal.Any. LoadDetCont reads the service type from _TCTe, so that part of the document must
' already be filled when LoadAquav runs.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Layouts.ModalAquaviario
Imports Norritec.CTe.Layouts.ModalRodoviario
Imports Norritec.CTe.Layouts.ModalAereo
Imports System.Text
Imports System.IO
Imports System.Xml

Namespace SEFAZInterfaces
    Partial Public Class enviadorCTev300

        ''' <summary>
        ''' Adds one rodoOcc per returned row to rodo.occ, each with its own issuer block; when the
        ''' query returns no rows, rodo.occ keeps whatever value it already had instead of becoming
        ''' an empty array.
        ''' </summary>
        Private Sub LoadOcc(ByRef rodo As Layouts.ModalRodoviario.rodo)

            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadOcc.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then

                Dim occList As New List(Of Layouts.ModalRodoviario.rodoOcc)

                While Not rs.EoF

                    Dim occ As New Layouts.ModalRodoviario.rodoOcc

                    With occ
                        .serie = GetStringValue(rs.Fields.Item("U_serie").Value, False)
                        .nOcc = GetStringValue(rs.Fields.Item("U_nOcc").Value, False)
                        .dEmi = GetDateValue(rs.Fields.Item("U_dEmi").Value)
                    End With

                    occ.emiOcc = New Layouts.ModalRodoviario.rodoOccEmiOcc

                    With occ.emiOcc
                        .CNPJ = GetStringValue(rs.Fields.Item("U_CNPJ").Value, True)
                        .IE = GetStringValue(rs.Fields.Item("U_IE").Value, True)
                        ' The state code text is handed to ConvertEnum together with the UF field,
                        ' so the value stored there is the enum form rather than the raw column
                        ' string.
                        ConvertEnum(.UF, GetStringValue(rs.Fields.Item("U_UF").Value, False), Nothing, 2)
                        .fone = GetStringValue(rs.Fields.Item("U_fone").Value, False)

                        ' cInt is set only when the column has a value of at most 10 characters;
                        ' an 11-character code leaves cInt unset rather than truncated.
                        If Not String.IsNullOrEmpty(rs.Fields.Item("U_cInt").Value) Then
                            If Not rs.Fields.Item("U_cInt").Value().ToString.Length > 10 Then
                                .cInt = GetStringValue(rs.Fields.Item("U_cInt").Value, False)
                            End If
                        End If
                    End With

                    occList.Add(occ)

                    rs.MoveNext()

                End While

                ' The array is built once after the loop, so rodo.occ is replaced as a whole and
                ' keeps the row order of the query.
                rodo.occ = occList.ToArray

            End If
        End Sub

        ''' <summary>
        ''' Only the first returned row is read; any further rows are ignored. With no rows,
        ''' infModal is not assigned by this method.
        ''' </summary>
        Private Sub LoadAereo(ByRef infCTeNorm As Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)
            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadAereo.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then

                Dim aereo As New Layouts.ModalAereo.aereo

                With aereo
                    .nMinu = GetStringValue(rs.Fields.Item("U_nMinu").Value, False)
                    .nOCA = GetStringValue(rs.Fields.Item("U_nOCA").Value, False)
                    .dPrevAereo = GetDateValue(rs.Fields.Item("U_dPrevAereo").Value)
                End With

                aereo.tarifa = New Layouts.ModalAereo.aereoTarifa

                With aereo.tarifa
                    ' CL is assigned straight from the column with no conversion helper, so the
                    ' column value has to fit the type of CL as it is.
                    .CL = rs.Fields.Item("U_CL").Value
                    .cTar = GetStringValue(rs.Fields.Item("U_cTar").Value, False)
                    .vTar = GetNumericValue(rs.Fields.Item("U_vTar").Value, 2, False)
                End With

                ' natCarga is created here only when xDime has a value; LoadInfManu creates it
                ' later if it is still Nothing, so both xDime and cInfManu end up on the same
                ' object.
                If Not String.IsNullOrEmpty(rs.Fields.Item("U_xDime").Value) Then
                    aereo.natCarga = New Layouts.ModalAereo.aereoNatCarga
                    With aereo.natCarga
                        .xDime = GetStringValue(rs.Fields.Item("U_xDime").Value, False)
                    End With
                End If

                ' LoadInfManu throws when there are no handling rows, which stops this method
                ' before infModal is assigned. The peri list is added only after that check has
                ' passed.
                LoadInfManu(aereo)
                LoadPeriAereo(aereo)

                ' The modal is serialized separately because infModal.Any takes an XmlElement
                ' rather than a typed object; versaoModal is always set to the fixed text "3.00".
                Dim xmlAereo As String = XmlHelper.Serialize(aereo, Encoding.UTF8)

                infCTeNorm.infModal = New Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfModal
                With infCTeNorm.infModal
                    .versaoModal = "3.00"
                    .Any = GetXmlElement(xmlAereo)
                End With

            End If
        End Sub

        ''' <summary>
        ''' Removes the xsi and xsd namespace declarations, which a serializer may write in either
        ''' order, so the element joins the CT-e without them. Only these exact texts are matched;
        ''' other spacing or quoting leaves them in place.
        ''' </summary>
        Public Shared Function GetXmlElement(XmlUTF8 As String) As XmlElement
            ' TIRAR AS TAGS
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

            ' The string is encoded to UTF-8 bytes and loaded from a stream positioned at its
            ' start, so the parser reads the bytes from the beginning.
            Dim buffer = Encoding.UTF8.GetBytes(XmlUTF8)
            Dim stream As New MemoryStream(buffer)
            stream.Flush()
            stream.Position = 0

            Dim doc As New XmlDocument
            ' With no resolver, external resources referenced by the XML are not fetched while
            ' loading; whitespace-only nodes are dropped.
            doc.XmlResolver = Nothing
            doc.PreserveWhitespace = False
            doc.Load(stream)

            Return doc.DocumentElement
        End Function

        ''' <summary>
        ''' Performs the same stripping and loading as GetXmlElement but returns the whole
        ''' XmlDocument instead of its root element, so a change to the removed texts needs to be
        ''' made in both.
        ''' </summary>
        Public Shared Function GetXmlDocument(XmlUTF8 As String) As XmlDocument
            ' TIRAR AS TAGS
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

            Dim buffer = Encoding.UTF8.GetBytes(XmlUTF8)
            Dim stream As New MemoryStream(buffer)
            stream.Flush()
            stream.Position = 0

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.PreserveWhitespace = False
            doc.Load(stream)

            Return doc
        End Function

        ''' <summary>
        ''' Converts each row's U_cInfManu into the handling-code enum, passing the length of the
        ''' raw value to ConvertEnum, and stores the codes in row order in natCarga.cInfManu.
        ''' </summary>
        Private Sub LoadInfManu(ByRef aereo As Layouts.ModalAereo.aereo)
            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfManu.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            Dim cInfManu As Layouts.ModalAereo.aereoNatCargaCInfManu

            If Not rs.EoF Then
                If aereo.natCarga Is Nothing Then aereo.natCarga = New Layouts.ModalAereo.aereoNatCarga

                Dim nInfManuList As New List(Of Layouts.ModalAereo.aereoNatCargaCInfManu)

                While Not rs.EoF

                    ConvertEnum(cInfManu, rs.Fields.Item("U_cInfManu").Value, Nothing, rs.Fields.Item("U_cInfManu").Value.ToString.Length)
                    nInfManuList.Add(cInfManu)
                    rs.MoveNext()

                End While

                aereo.natCarga.cInfManu = nInfManuList.ToArray

            Else
                ' The message says the air modal requires the handling information to be filled;
                ' the exception goes up through LoadAereo to its caller.
                Throw New Exception("Modal aéreo exige o preenchimento das 'Informações de manuseio'.")
            End If

        End Sub

        ''' <summary>
        ''' Builds one dangerous-goods entry per row, each with its own infTotAP. qTotEmb is
        ''' formatted with 2 decimals and qTotProd with 4; with no rows, peri is left unset.
        ''' </summary>
        Private Sub LoadPeriAereo(ByRef aereo As Layouts.ModalAereo.aereo)

            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadPeriAereo.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then

                Dim aereoPeriList As New List(Of Layouts.ModalAereo.aereoPeri)

                While Not rs.EoF

                    Dim aereoPeri As New Layouts.ModalAereo.aereoPeri

                    With aereoPeri
                        .nONU = GetStringValue(rs.Fields.Item("U_nONU").Value, False)
                        .qTotEmb = GetNumericValue(rs.Fields.Item("U_qTotEmb").Value, 2, False)
                        .infTotAP = New Layouts.ModalAereo.aereoPeriInfTotAP
                        .infTotAP.qTotProd = GetNumericValue(rs.Fields.Item("U_qTotProd").Value, 4, False)
                        ConvertEnum(.infTotAP.uniAP, rs.Fields.Item("U_uniAP").Value, Nothing, 1)
                    End With

                    aereoPeriList.Add(aereoPeri)

                    rs.MoveNext()

                End While

                aereo.peri = aereoPeriList.ToArray

            End If

        End Sub

        ''' <summary>
        ''' As with the air modal, only the first row is read. Barges are loaded before containers,
        ''' and both are filled before the object is serialized into infModal.
        ''' </summary>
        Private Sub LoadAquav(ByRef infCTeNorm As Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)

            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadAquav.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then

                Dim aquav As New Layouts.ModalAquaviario.aquav

                With aquav
                    .vPrest = GetNumericValue(rs.Fields.Item("U_vPrest").Value, 2, False)
                    .vAFRMM = GetNumericValue(rs.Fields.Item("U_vAFRMM").Value, 2, False)
                    .xNavio = GetStringValue(rs.Fields.Item("U_xNavio").Value, False)
                    ' The voyage number goes through the numeric helper with 0 decimals, unlike
                    ' the money values above, which use 2.
                    .nViag = GetNumericValue(rs.Fields.Item("U_nViag").Value, 0, True)
                    ConvertEnum(.direc, rs.Fields.Item("U_direc").Value, Nothing, 1)
                    .irin = GetStringValue(rs.Fields.Item("U_irin").Value, False)
                End With

                LoadBalsa(aquav)
                LoadDetCont(aquav)

                Dim xmlaquav As String = XmlHelper.Serialize(aquav, Encoding.UTF8)

                infCTeNorm.infModal = New Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfModal
                With infCTeNorm.infModal
                    .versaoModal = "3.00"
                    .Any = GetXmlElement(xmlaquav)
                End With

            End If

        End Sub

        ''' <summary>
        ''' Adds one aquavBalsa per returned row to aquav.balsa; with no rows, balsa is left
        ''' unchanged.
        ''' </summary>
        Private Sub LoadBalsa(ByRef aquav As Layouts.ModalAquaviario.aquav)

            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadBalsa.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then

                Dim balsaList As New List(Of Layouts.ModalAquaviario.aquavBalsa)

                While Not rs.EoF

                    Dim balsa As New Layouts.ModalAquaviario.aquavBalsa

                    With balsa
                        .xBalsa = GetStringValue(rs.Fields.Item("U_xBalsa").Value, False)
                    End With

                    balsaList.Add(balsa)

                    rs.MoveNext()

                End While

                aquav.balsa = balsaList.ToArray

            End If
        End Sub

        ''' <summary>
        ''' Containers are loaded only when tpServ is Item3 or Item4; for any other value the method
        ''' returns before querying, and detCont stays unset.
        ''' </summary>
        Private Sub LoadDetCont(ByRef aquav As Layouts.ModalAquaviario.aquav)
            ' SE O TIPO DO SERVIÇO FOR DIFERENTE DE 3 OU 4 SAIR DO PROC.
            If Not (_TCTe.infCte.ide.tpServ = Layouts.ProcCTe.v300.TCTeInfCteIdeTpServ.Item3 OrElse
                _TCTe.infCte.ide.tpServ = Layouts.ProcCTe.v300.TCTeInfCteIdeTpServ.Item4) Then Exit Sub

            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadDetCont.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then
                Dim detContList As New List(Of Layouts.ModalAquaviario.aquavDetCont)

                While Not rs.EoF
                    ' The Code column, not DocEntry, keys each container's seals and documents in
                    ' the two child loaders called below.
                    Dim docEntry As String = rs.Fields.Item("Code").Value
                    Dim detCont As New Layouts.ModalAquaviario.aquavDetCont

                    With detCont
                        .nCont = GetStringValue(rs.Fields.Item("U_nCont").Value, False)
                        ' Each container runs its own seal query and its two document queries, so
                        ' three containers lead to nine extra queries.
                        LoadAqLacres(detCont, docEntry)
                        LoadAqNFsNFes(detCont, docEntry)
                    End With

                    detContList.Add(detCont)

                    rs.MoveNext()

                End While

                aquav.detCont = detContList.ToArray

            End If
        End Sub

        Private Sub LoadAqLacres(ByRef DetCont As Layouts.ModalAquaviario.aquavDetCont, CodeDetCont As String)
            ' Nothing becomes an empty string and single quotes are doubled before the Code is
            ' formatted into the SQL text, so a quote in the Code cannot end the string literal
            ' early.
            Dim sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadAqLacres.R"), If(CodeDetCont, "").Replace("'", "''"))

            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sql)

            If Not rs.EoF Then
                Dim LacreList As New List(Of Layouts.ModalAquaviario.aquavDetContLacre)

                While Not rs.EoF

                    Dim lacre As New Layouts.ModalAquaviario.aquavDetContLacre

                    With lacre
                        .nLacre = GetStringValue(rs.Fields.Item("U_nLacre").Value, False)
                    End With

                    LacreList.Add(lacre)

                    rs.MoveNext()

                End While

                DetCont.lacre = LacreList.ToArray
            End If
            ' The recordset is released on both paths, whether rows were found or not.
            Helpers.ComObjectHelper.Release(rs)
        End Sub

        Private Sub LoadAqNFsNFes(ByRef DetCont As Layouts.ModalAquaviario.aquavDetCont, CodeDetCont As String)
            ' One list collects both document kinds: NF rows from the first query come first, then
            ' NFe rows from the second. For example, two NF rows and one NFe row give Items of
            ' length 3 in the order NF, NF, NFe.
            Dim infDocList As New List(Of Object)
            Dim sql1 As String = String.Format(QueryController.GetQuery("enviCTe.LoadAqNFs.R"), If(CodeDetCont, "").Replace("'", "''"))

            Dim rs1 As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs1.DoQuery(sql1)

            If Not rs1.EoF Then
                While Not rs1.EoF
                    Dim infNF As New Layouts.ModalAquaviario.aquavDetContInfDocInfNF
                    With infNF
                        .serie = GetStringValue(rs1.Fields.Item("U_serie").Value, False)
                        .nDoc = GetStringValue(rs1.Fields.Item("U_ndoc").Value, False)
                        .unidRat = GetNumericValue(rs1.Fields.Item("U_unidRat").Value, 2, False)
                    End With
                    infDocList.Add(infNF)
                    rs1.MoveNext()
                End While
            End If

            Dim sql2 As String = String.Format(QueryController.GetQuery("enviCTe.LoadAqNFes.R"), If(CodeDetCont, "").Replace("'", "''"))

            Dim rs2 As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs2.DoQuery(sql2)

            If Not rs2.EoF Then
                While Not rs2.EoF
                    Dim infNFe As New Layouts.ModalAquaviario.aquavDetContInfDocInfNFe
                    With infNFe
                        ' The NFe access key is read from the U_chCte column.
                        .chave = GetStringValue(rs2.Fields.Item("U_chCte").Value, False)
                        .unidRat = GetNumericValue(rs2.Fields.Item("U_unidRat").Value, 2, False)
                    End With
                    infDocList.Add(infNFe)
                    rs2.MoveNext()
                End While
            End If

            ' infDoc is attached only when at least one document was found; with none,
            ' DetCont.infDoc keeps its previous value rather than being given an empty container.
            Dim infDocdetCont As New Layouts.ModalAquaviario.aquavDetContInfDoc
            If infDocList.Count > 0 Then
                infDocdetCont.Items = infDocList.ToArray
            End If
            If Not infDocdetCont.Items Is Nothing AndAlso infDocdetCont.Items.Length > 0 Then
                DetCont.infDoc = infDocdetCont
            End If
            ' Both recordsets are released after both queries have been read, whether or not they
            ' returned rows.
            Helpers.ComObjectHelper.Release(rs1)
            Helpers.ComObjectHelper.Release(rs2)
        End Sub

    End Class
End Namespace
