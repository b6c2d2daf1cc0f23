' Fills three parts of the CTe object held in _TCTe.infCte from SAP Business One queries and the
' issuer configuration: the toma4 block in ide.Item, the compl block and the emit block. The
' query-based loaders fetch a named query from QueryController, fill it with the current
' document's DocEntry and DocObjectCodeEx, and read the resulting Recordset. LoadToma4 fills its
' address through LoadAddressToma before attaching it. LoadCompl passes one compl instance through
' LoadPrevEntrega (which calls LoadPass), LoadObsCont and LoadObsFisco, then assigns it. LoadEmi
' reads only _Config.Issuer and _CRT and runs no query.
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports Norritec.CTe.Layouts.CTe.V400

Namespace SEFAZInterfaces
    Partial Public Class enviadorCTev400

        ''' <summary>
        ''' Only the first row is read. When the query returns nothing, ide.Item is not assigned
        ''' here and keeps whatever value it already had.
        ''' </summary>
        Private Sub LoadToma4()
            ' In every query used in this class, placeholder {0} receives DocEntry and {1}
            ' receives DocObjectCodeEx.
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadToma4.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                Dim TCTeInfCteIdeToma4 As TCTeInfCteIdeToma4 = New TCTeInfCteIdeToma4
                With TCTeInfCteIdeToma4
                    .toma = TCTeInfCteIdeToma4Toma.Item4
                    ' CNPJ takes priority. CPF is written only when U_CNPJ is null or empty, so a
                    ' row that has both values produces a CNPJ. ItemElementName tells the XML
                    ' serializer which element name to use for the single Item value.
                    If String.IsNullOrEmpty(rs.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = ItemChoiceType.CPF
                        ' GetStringValue gets True for the identifier, IE, phone and CEP fields in
                        ' this class, and False for names and other free text.
                        .Item = GetStringValue(rs.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType.CNPJ
                        .Item = GetStringValue(rs.Fields.Item("U_CNPJ").Value, True)
                    End If
                    .IE = GetStringValue(rs.Fields.Item("U_IE").Value, True)
                    .xNome = GetStringValue(rs.Fields.Item("U_xNome").Value, False)
                    .xFant = GetStringValue(rs.Fields.Item("U_xFant").Value, False)
                    .fone = GetStringValue(rs.Fields.Item("U_fone").Value, True)
                    ' Email goes through GetStringContem, not GetStringValue like the other
                    ' fields.
                    .email = GetStringContem(rs.Fields.Item("U_email").Value, True)
                End With
                ' The address is attached to the same object before that object is stored in
                ' ide.Item. A toma4 block therefore always reaches ide.Item with its address query
                ' already run.
                LoadAddressToma(TCTeInfCteIdeToma4)
                _TCTe.infCte.ide.Item = TCTeInfCteIdeToma4
            End If
        End Sub

        ''' <summary>
        ''' Sets enderToma only when the address query returns a row. Otherwise enderToma stays
        ''' unset, and the toma4 block is still attached.
        ''' </summary>
        Private Sub LoadAddressToma(ByRef toma4 As TCTeInfCteIdeToma4)
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadAddressToma.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                toma4.enderToma = New TEndereco
                With toma4.enderToma
                    .xLgr = GetStringValue(rs.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(rs.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(rs.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(rs.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(rs.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(rs.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(rs.Fields.Item("U_CEP").Value, True)
                    ' The state text is not assigned to .UF directly. It is converted into the UF
                    ' enum through ConvertEnum.
                    ConvertEnum(.UF, GetStringValue(rs.Fields.Item("U_UF").Value, False), Nothing, 2)
                    .cPais = GetStringValue(rs.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(rs.Fields.Item("U_xPais").Value, False)
                End With
            End If
        End Sub

        ''' <summary>
        ''' compl is created before the query runs. Because of this, the sub-loaders always run and
        ''' infCte.compl is always assigned, even when the query returns no row.
        ''' </summary>
        Private Sub LoadCompl()
            Dim TCTeInfCteIdeCompl As TCTeInfCteCompl = New TCTeInfCteCompl
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadCompl.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                With TCTeInfCteIdeCompl
                    .xCaracAd = GetStringValue(rs.Fields.Item("U_xCaracAd").Value, False)
                    .xCaracSer = GetStringValue(rs.Fields.Item("U_xCaracSer").Value, False)
                    .xEmi = GetStringValue(rs.Fields.Item("U_xEmi").Value, False)
                    .origCalc = GetStringValue(rs.Fields.Item("U_origCalc").Value, False)
                    .destCalc = GetStringValue(rs.Fields.Item("U_destCalc").Value, False)
                    .xObs = GetStringValue(rs.Fields.Item("U_xObs").Value, False)
                End With
            End If

            ' The sub-loaders share this one compl instance. LoadPrevEntrega must finish its fluxo
            ' handling before LoadPass adds passes, and LoadPrevEntrega calls LoadPass itself for
            ' that reason.
            LoadPrevEntrega(TCTeInfCteIdeCompl)
            LoadObsCont(TCTeInfCteIdeCompl)
            LoadObsFisco(TCTeInfCteIdeCompl)
            _TCTe.infCte.compl = TCTeInfCteIdeCompl
        End Sub

        ''' <summary>
        ''' Entrega is always created. The fallbacks at the end of this method make sure both Item
        ''' and Item1 are set when it returns, even when the query returns no row.
        ''' </summary>
        Private Sub LoadPrevEntrega(ByRef compl As TCTeInfCteCompl)
            compl.Entrega = New TCTeInfCteComplEntrega
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadPrevEntrega.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                ' fluxo is built first and then dropped if xOrig, xDest and xRota are all empty.
                ' LoadPass, called next, can create it again when pass rows exist.
                compl.fluxo = New TCTeInfCteComplFluxo
                With compl.fluxo
                    .xOrig = GetStringValue(rs.Fields.Item("U_xOrig").Value, False)
                    .xDest = GetStringValue(rs.Fields.Item("U_xDest").Value, False)
                    .xRota = GetStringValue(rs.Fields.Item("U_xRota").Value, False)
                    If (String.IsNullOrEmpty(.xOrig) And String.IsNullOrEmpty(.xDest) And String.IsNullOrEmpty(.xRota)) Then
                        compl.fluxo = Nothing
                    End If
                End With

                ' Passes are loaded only when this delivery query returned a row. With no row,
                ' fluxo.pass is never filled.
                LoadPass(compl)

                ' For tpPer, "1", "2" and "3" use the single-date variant, with dProg taken from
                ' U_d1. "4" uses the period variant, with dIni from U_d1 and dFim from U_d2. Any
                ' other value, such as "0" or empty, leaves Item unset so the no-date fallback
                ' below applies.
                If rs.Fields.Item("U_tpPer").Value = "1" Or rs.Fields.Item("U_tpPer").Value = "2" Or rs.Fields.Item("U_tpPer").Value = "3" Then
                    Dim TCTeInfCteComplEntregaComData As TCTeInfCteComplEntregaComData = New TCTeInfCteComplEntregaComData
                    ConvertEnum(TCTeInfCteComplEntregaComData.tpPer, rs.Fields.Item("U_tpPer").Value, Nothing, 1)
                    TCTeInfCteComplEntregaComData.dProg = GetDateValue(rs.Fields.Item("U_d1").Value)
                    compl.Entrega.Item = TCTeInfCteComplEntregaComData
                ElseIf rs.Fields.Item("U_tpPer").Value = "4" Then
                    Dim TCTeInfCteComplEntregaNoPeriodo As TCTeInfCteComplEntregaNoPeriodo = New TCTeInfCteComplEntregaNoPeriodo
                    TCTeInfCteComplEntregaNoPeriodo.tpPer = TCTeInfCteComplEntregaNoPeriodoTpPer.Item4
                    TCTeInfCteComplEntregaNoPeriodo.dIni = GetDateValue(rs.Fields.Item("U_d1").Value)
                    TCTeInfCteComplEntregaNoPeriodo.dFim = GetDateValue(rs.Fields.Item("U_d2").Value)
                    compl.Entrega.Item = TCTeInfCteComplEntregaNoPeriodo
                End If

                If rs.Fields.Item("U_tpHor").Value = "1" Or rs.Fields.Item("U_tpHor").Value = "2" Or rs.Fields.Item("U_tpHor").Value = "3" Then
                    Dim TCTeInfCteComplEntregaComHora As TCTeInfCteComplEntregaComHora = New TCTeInfCteComplEntregaComHora
                    ConvertEnum(TCTeInfCteComplEntregaComHora.tpHor, rs.Fields.Item("U_tpHor").Value, Nothing, 1)
                    ' The stored time is a number of up to four digits. For example, U_h1 = 930
                    ' becomes "930", is padded to "0930", and is split by Mid into "09" and "30",
                    ' giving "09:30:00". A value with more than four characters is not shortened
                    ' by PadLeft, and only its first four characters are used.
                    Dim tmp As String = rs.Fields.Item("U_h1").Value.ToString.PadLeft(4, "0"c)
                    tmp = String.Format("{0}:{1}:00", Mid(tmp, 1, 2), Mid(tmp, 3, 2))
                    TCTeInfCteComplEntregaComHora.hProg = tmp
                    compl.Entrega.Item1 = TCTeInfCteComplEntregaComHora
                ElseIf rs.Fields.Item("U_tpHor").Value = "4" Then
                    Dim TCTeInfCteComplEntregaNoInter As TCTeInfCteComplEntregaNoInter = New TCTeInfCteComplEntregaNoInter
                    TCTeInfCteComplEntregaNoInter.tpHor = TCTeInfCteComplEntregaNoInterTpHor.Item4
                    ' The interval start (U_h1) and end (U_h2) are formatted the same way as the
                    ' single time above.
                    Dim tmp As String = rs.Fields.Item("U_h1").Value.ToString.PadLeft(4, "0"c)
                    tmp = String.Format("{0}:{1}:00", Mid(tmp, 1, 2), Mid(tmp, 3, 2))
                    TCTeInfCteComplEntregaNoInter.hIni = tmp
                    Dim tmp2 As String = rs.Fields.Item("U_h2").Value.ToString.PadLeft(4, "0"c)
                    tmp2 = String.Format("{0}:{1}:00", Mid(tmp2, 1, 2), Mid(tmp2, 3, 2))
                    TCTeInfCteComplEntregaNoInter.hFim = tmp2
                    compl.Entrega.Item1 = TCTeInfCteComplEntregaNoInter
                End If
            End If
            ' The fallback uses the no-date variant with tpPer Item0. It applies when the query
            ' returned no row or when U_tpPer matched none of "1" to "4".
            If compl.Entrega.Item Is Nothing Then
                Dim TCTeInfCteComplEntregaSemData As TCTeInfCteComplEntregaSemData = New TCTeInfCteComplEntregaSemData
                TCTeInfCteComplEntregaSemData.tpPer = TCTeInfCteComplEntregaSemDataTpPer.Item0
                compl.Entrega.Item = TCTeInfCteComplEntregaSemData
            End If
            ' The fallback uses the no-time variant with tpHor Item0. It covers the same two cases
            ' for U_tpHor.
            If compl.Entrega.Item1 Is Nothing Then
                Dim TCTeInfCteComplEntregaSemHora As TCTeInfCteComplEntregaSemHora = New TCTeInfCteComplEntregaSemHora
                TCTeInfCteComplEntregaSemHora.tpHor = TCTeInfCteComplEntregaSemHoraTpHor.Item0
                compl.Entrega.Item1 = TCTeInfCteComplEntregaSemHora
            End If
        End Sub

        ''' <summary>
        ''' Creates fluxo again if LoadPrevEntrega dropped it. Then pass is replaced with one entry
        ''' per row, in query order. With no rows, fluxo and pass are left as they were.
        ''' </summary>
        Private Sub LoadPass(ByRef compl As TCTeInfCteCompl)
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadPass.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                ' Keeps an existing fluxo so that the xOrig, xDest and xRota values already set on
                ' it are not lost.
                If compl.fluxo Is Nothing Then
                    compl.fluxo = New TCTeInfCteComplFluxo
                End If
                Dim list As List(Of TCTeInfCteComplFluxoPass) = New List(Of TCTeInfCteComplFluxoPass)
                While Not rs.EoF
                    Dim TCTeInfCteComplFluxoPass As TCTeInfCteComplFluxoPass = New TCTeInfCteComplFluxoPass
                    With TCTeInfCteComplFluxoPass
                        .xPass = GetStringValue(rs.Fields.Item("U_xPass").Value, False)
                    End With
                    list.Add(TCTeInfCteComplFluxoPass)
                    rs.MoveNext()
                End While
                compl.fluxo.pass = list.ToArray()
            End If
        End Sub

        ''' <summary>
        ''' ObsCont is assigned only when at least one row exists. Otherwise it keeps its value,
        ''' which is unset on the compl created fresh in LoadCompl.
        ''' </summary>
        Private Sub LoadObsCont(ByRef compl As TCTeInfCteCompl)
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadObsCont.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                Dim list As List(Of TCTeInfCteComplObsCont) = New List(Of TCTeInfCteComplObsCont)
                While Not rs.EoF
                    Dim TCTeInfCteComplObsCont As TCTeInfCteComplObsCont = New TCTeInfCteComplObsCont
                    With TCTeInfCteComplObsCont
                        .xCampo = GetStringValue(rs.Fields.Item("U_xCampo").Value, False)
                        .xTexto = GetStringValue(rs.Fields.Item("U_xTexto").Value, False)
                    End With
                    list.Add(TCTeInfCteComplObsCont)
                    rs.MoveNext()
                End While
                ' One ObsCont entry is added per row, each a field name paired with its text, in
                ' the order the query returns them.
                compl.ObsCont = list.ToArray()
            End If
        End Sub

        ''' <summary>
        ''' Works the same way as LoadObsCont, but reads its own query and fills ObsFisco.
        ''' </summary>
        Private Sub LoadObsFisco(ByRef compl As TCTeInfCteCompl)
            Dim SQL As String = String.Format(Controllers.QueryController.GetQuery("enviCTe.LoadObsFisco.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(SQL)
            If Not rs.EoF Then
                Dim list As List(Of TCTeInfCteComplObsFisco) = New List(Of TCTeInfCteComplObsFisco)
                While Not rs.EoF
                    Dim TCTeInfCteComplObsFisco As TCTeInfCteComplObsFisco = New TCTeInfCteComplObsFisco
                    With TCTeInfCteComplObsFisco
                        .xCampo = GetStringValue(rs.Fields.Item("U_xCampo").Value, False)
                        .xTexto = GetStringValue(rs.Fields.Item("U_xTexto").Value, False)
                    End With
                    list.Add(TCTeInfCteComplObsFisco)
                    rs.MoveNext()
                End While
                compl.ObsFisco = list.ToArray()
            End If
        End Sub

        ''' <summary>
        ''' All values come from _Config.Issuer. Unlike LoadToma4, CPF takes priority here: CNPJ is
        ''' used only when the issuer's CPF is null or empty.
        ''' </summary>
        Private Sub LoadEmi()
            _TCTe.infCte.emit = New TCTeInfCteEmit
            With _TCTe.infCte.emit
                If Not String.IsNullOrEmpty(_Config.Issuer.CPF) Then
                    .ItemElementName = ItemChoiceType1.CPF
                    .Item = GetStringValue(_Config.Issuer.CPF, True)
                Else
                    .ItemElementName = ItemChoiceType1.CNPJ
                    .Item = GetStringValue(_Config.Issuer.CNPJ, True)
                End If
                .IE = GetStringValue(_Config.Issuer.IE, True)
                .IEST = GetStringValue(_Config.Issuer.IEST, True)
                .xNome = GetStringValue(_Config.Issuer.RS, False)
                ' CRT comes from the class field _CRT, not from _Config, and is converted into the
                ' enum field through ConvertEnum.
                ConvertEnum(.CRT, _CRT, Nothing, 1)
            End With

            ' The address is a separate object assigned after the emit block is filled. In this
            ' method only enderEmit carries fone.
            _TCTe.infCte.emit.enderEmit = New TEndeEmi
            With _TCTe.infCte.emit.enderEmit
                .xLgr = GetStringValue(_Config.Issuer.Street, False)
                .nro = GetStringValue(_Config.Issuer.Number, False)
                .xCpl = GetStringValue(_Config.Issuer.AddressComplement, False)
                .xBairro = GetStringValue(_Config.Issuer.Neighborhood, False)
                ' The municipality code and name both come from IBGECounty. The code is passed
                ' with True, like the other numeric fields.
                .cMun = GetStringValue(_Config.Issuer.IBGECounty.CountyCode, True)
                .xMun = GetStringValue(_Config.Issuer.IBGECounty.CountyName, False)
                .CEP = GetStringValue(_Config.Issuer.CEP, True)
                ConvertEnum(.UF, _Config.Issuer.StateSAP, Nothing, 2)
                .fone = GetStringValue(_Config.Issuer.Phone, True)
            End With
        End Sub
    End Class
End Namespace
