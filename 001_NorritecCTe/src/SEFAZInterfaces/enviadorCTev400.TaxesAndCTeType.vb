' Fills the tax and CT-e type sections of the version 4.00 CT-e object held in _TCTe from SAP
' Business One recordsets. Each query loader formats a stored query with the current document's
' DocEntry and DocObjectCodeEx, runs it through a recordset from _SBOCompany, and copies the
' columns into layout objects, with numbers passed through GetNumericValue at two decimals.
' LoadICMS picks one ICMS variant class from the CST code, and LoadICMS_UFDEST fills the
' destination-state share. LoadTipoCte branches on tpCTe: for a normal or substitute CT-e it
' gathers fiscal documents, such as the NF-e rows read by LoadInfNFe, then the common and
' modal-specific groups. _TCTe.infCte.ide and _TCTe.infCte.imp must already exist, because tpServ
' and indGlobalizado are read from ide and the tax groups are assigned into imp.
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Norritec.CTe.Layouts.CTe.V400
Imports Norritec.CTe.Controllers
Imports System.Net.Http
Imports System.Web.Services.Protocols
Imports Norritec.CTe.Services.WebService
Imports Norritec.CTe.Services

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400


#Region "Segmento B"

    ''' <summary>
    ''' Uses the first row of the ICMS query and maps its U_CST text to one ICMS variant; with no
    ''' rows or an unmatched CST, imp.ICMS is left as it was.
    ''' </summary>
    Private Sub LoadICMS()

        ' Stays Nothing when no CST branch matches, and the Nothing check after the branches
        ' relies on that.
        Dim ICMS As Object
        ' The {0} and {1} placeholders of the stored query receive DocEntry and DocObjectCodeEx,
        ' in that order.
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.LoadICMS.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(query)

        If Not rs.EoF Then
            ' Comparisons below are exact string matches, so a value such as "0" or " 00" matches
            ' no branch.
            Dim CST As String = rs.Fields.Item("U_CST").Value

            If CST = "00" Then

                Dim TImpICMS00 As New Norritec.CTe.Layouts.CTe.V400.TImpICMS00
                With TImpICMS00
                    .CST = Layouts.CTe.V400.TImpICMS00CST.Item00
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ICMS = TImpICMS00

            ElseIf CST = "20" Then

                Dim TImpICMS20 As New Norritec.CTe.Layouts.CTe.V400.TImpICMS20
                With TImpICMS20
                    .CST = Layouts.CTe.V400.TImpICMS20CST.Item20
                    .pRedBC = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, False)
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ICMS = TImpICMS20

            ElseIf CST = "40" Or CST = "41" Or CST = "51" Then

                Dim TImpICMS45 As New Norritec.CTe.Layouts.CTe.V400.TImpICMS45
                With TImpICMS45
                    ' Codes 40, 41 and 51 share this class, so the enum is set from the CST text
                    ' through ConvertEnum instead of a fixed item.
                    ConvertEnum(.CST, CST, Nothing, 2)
                End With
                ICMS = TImpICMS45

            ElseIf CST = "60" Then

                Dim TImpICMS60 As New Norritec.CTe.Layouts.CTe.V400.TImpICMS60
                With TImpICMS60
                    .CST = Layouts.CTe.V400.TImpICMS60CST.Item60
                    ' The retained-ST fields are read from the same generic U_vBC, U_vICMS and
                    ' U_pICMS columns that the other branches use.
                    .vBCSTRet = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .vICMSSTRet = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                    .pICMSSTRet = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vCred = GetNumericValue(rs.Fields.Item("U_vCred").Value, 2, True)
                End With
                ICMS = TImpICMS60

            ElseIf CST = "81" Then

                Dim TImpICMSOutraUF As New Norritec.CTe.Layouts.CTe.V400.TImpICMSOutraUF
                With TImpICMSOutraUF
                    ' CST "81" is built as the other-state group, but the CST written to it is
                    ' Item90.
                    .CST = Layouts.CTe.V400.TImpICMSOutraUFCST.Item90
                    .pRedBCOutraUF = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, True)
                    .vBCOutraUF = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMSOutraUF = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMSOutraUF = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ICMS = TImpICMSOutraUF

            ElseIf CST = "80" Or CST = "90" Then

                Dim TImpICMS90 As New Norritec.CTe.Layouts.CTe.V400.TImpICMS90
                With TImpICMS90
                    ' Both "80" and "90" produce the same group with CST Item90.
                    .CST = Layouts.CTe.V400.TImpICMS90CST.Item90
                    .pRedBC = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, True)
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                    .vCred = GetNumericValue(rs.Fields.Item("U_vCred").Value, 2, True)
                End With
                ICMS = TImpICMS90

            ElseIf CST = "SN" Then

                Dim TImpICMSSN As New Norritec.CTe.Layouts.CTe.V400.TImpICMSSN
                With TImpICMSSN
                    ' Simples Nacional reads no value columns; CST and indSN are fixed items.
                    .CST = Norritec.CTe.Layouts.CTe.V400.TImpICMSSNCST.Item90
                    .indSN = Norritec.CTe.Layouts.CTe.V400.TImpICMSSNIndSN.Item1
                End With
                ICMS = TImpICMSSN

            End If

            If Not ICMS Is Nothing Then
                ' A fresh TImp wrapper replaces any earlier ICMS group, and its Item carries
                ' whichever variant was built.
                _TCTe.infCte.imp.ICMS = New Norritec.CTe.Layouts.CTe.V400.TImp
                _TCTe.infCte.imp.ICMS.Item = ICMS
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads only the first row; when the query returns nothing, imp.ICMSUFFim keeps its previous
    ''' value.
    ''' </summary>
    Private Sub LoadICMS_UFDEST()
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.LoadICMS_UFDEST.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(query)

        If Not rs.EoF Then

            Dim TCTeInfCteImpICMSUFFim As New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteImpICMSUFFim

            With TCTeInfCteImpICMSUFFim
                .vBCUFFim = GetNumericValue(rs.Fields.Item("U_vBCUFFim").Value, 2, False)
                .pICMSUFFim = GetNumericValue(rs.Fields.Item("U_pICMSUFFim").Value, 2, False)
                .pICMSInter = GetNumericValue(rs.Fields.Item("U_pICMSInter").Value, 2, False)
                .vICMSUFFim = GetNumericValue(rs.Fields.Item("U_vICMSUFFim").Value, 2, False)
                .vICMSUFIni = GetNumericValue(rs.Fields.Item("U_vICMSUFIni").Value, 2, False)
                .pFCPUFFim = GetNumericValue(rs.Fields.Item("U_pFCPUFFim").Value, 2, False)
                .vFCPUFFim = GetNumericValue(rs.Fields.Item("U_vFCPUFFim").Value, 2, False)

            End With

            _TCTe.infCte.imp.ICMSUFFim = New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteImpICMSUFFim
            ' The object filled from the recordset is the one that stays assigned to ICMSUFFim.
            _TCTe.infCte.imp.ICMSUFFim = TCTeInfCteImpICMSUFFim

        End If

    End Sub

#End Region

#Region "Segmento C"

    ''' <summary>
    ''' tpCTe "0" or "3" builds a normal block, "1" a complement block and "2" throws; any other
    ''' value leaves infCte.Items untouched.
    ''' </summary>
    Private Sub LoadTipoCte(ByRef rsIde As SAPbobsCOM.Recordset)

        If rsIde.Fields.Item("U_tpCTe").Value = "0" Or rsIde.Fields.Item("U_tpCTe").Value = "3" Then
            Dim cte As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNorm)
            Dim CTeNormal As New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNorm
            'Condição para CT-e Modais Rodoviario, Aereo, Aquaviário, Ferroviário, Multimodal e Duto

            If _TCTe.infCte.ide.tpServ <> Layouts.CTe.V400.TCTeInfCteIdeTpServ.Item3 And _TCTe.infCte.ide.tpServ <> Layouts.CTe.V400.TCTeInfCteIdeTpServ.Item4 Then

                ' The document group is built only when tpServ is neither Item3 nor Item4; for
                ' those two service types no fiscal documents are loaded or checked.
                CTeNormal.infDoc = New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDoc

                ' U_tpDocNf picks the loader; any other value leaves Items Nothing, which makes
                ' the check below throw.
                Select Case rsIde.Fields.Item("U_tpDocNf").Value
                    Case "0"
                        LoadInfNFe(CTeNormal.infDoc)
                    Case "1"
                        LoadInfNf(CTeNormal.infDoc)
                    Case "2"
                        LoadInfOutros(CTeNormal.infDoc)
                End Select

                ' An empty document query has the same effect, because the loaders assign Items
                ' only when rows exist.
                If CTeNormal.infDoc.Items Is Nothing Then
                    Throw New System.Exception("Informações dos documentos fiscais devem ser preenchidas.")
                End If

            End If

            'Carregar objetos comuns para todos os modal

            LoadEmiDocAnt(CTeNormal)

            ' The common groups are filled for every normal or substitute CT-e, whatever the
            ' modal.
            LoadVeicNovos(CTeNormal)

            LoadCobr(CTeNormal)

            LoadInfCarga(CTeNormal)

            ' U_xObs is used only when ide.indGlobalizado is Item1.
            LoadInfGlobalizado(CTeNormal, rsIde.Fields.Item("U_xObs").Value)

            ' U_chCTeMM is used only when tpServ is Item4.
            LoadchCTeMultimodal(CTeNormal, rsIde.Fields.Item("U_chCTeMM").Value)

            ' Substitution data is added only for tpCTe "3", on top of the normal block.
            If rsIde.Fields.Item("U_tpCTe").Value = "3" Then LoadInfCteSub(CTeNormal)

            ' Modal codes "01" to "06" select one modal loader; any other code adds no modal
            ' group.
            If rsIde.Fields.Item("U_modal").Value = "01" Then
                'Rodoviario
                LoadRodo(CTeNormal)
            ElseIf rsIde.Fields.Item("U_modal").Value = "02" Then
                'Aéreo
                LoadAereo(CTeNormal)
            ElseIf rsIde.Fields.Item("U_modal").Value = "03" Then
                'Aquaviário
                LoadAquav(CTeNormal)
            ElseIf rsIde.Fields.Item("U_modal").Value = "04" Then
                'Ferroviário
                LoadFerrov(CTeNormal)
            ElseIf rsIde.Fields.Item("U_modal").Value = "05" Then
                'Duto
                LoadDuto(CTeNormal)
            ElseIf rsIde.Fields.Item("U_modal").Value = "06" Then
                'Multimodal
                LoadMultimodal(CTeNormal)
            End If

            cte.Add(CTeNormal)
            ' Items is replaced by a one-element array, discarding anything assigned before.
            _TCTe.infCte.Items = cte.ToArray

        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "1" Then

            Dim CTeComplem As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCteComp)

            Dim CTeComp As New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCteComp

            With CTeComp
                ' The complement block carries only the key taken from U_chCteComp.
                .chCTe = GetStringValue(rsIde.Fields.Item("U_chCteComp").Value, False)
            End With

            CTeComplem.Add(CTeComp)

            _TCTe.infCte.Items = CTeComplem.ToArray

        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "2" Then
            ' tpCTe "2" is rejected outright instead of being built.
            Throw New System.Exception("Anulação desativado na versão 4.00.")
        End If

    End Sub

    ''' <summary>
    ''' Sets infGlobalizado only when the indicator is Item1 and the text is not empty; otherwise
    ''' the field is left as it was.
    ''' </summary>
    Private Sub LoadInfGlobalizado(ByRef infCTeNorm As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNorm, ObsGlob As String)
        If _TCTe.infCte.ide.indGlobalizado = Norritec.CTe.Layouts.CTe.V400.TCTeInfCteIdeIndGlobalizado.Item1 Then
            If Not String.IsNullOrEmpty(ObsGlob) Then
                infCTeNorm.infGlobalizado = New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfGlobalizado
                infCTeNorm.infGlobalizado.xObs = ObsGlob
            End If
        End If
    End Sub

    ''' <summary>
    ''' For tpServ Item4 with a non-empty key, infServVinc becomes a single-entry array holding that
    ''' key.
    ''' </summary>
    Private Sub LoadchCTeMultimodal(ByRef infCTeNorm As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNorm, chCTeMM As String)
        If _TCTe.infCte.ide.tpServ = Layouts.CTe.V400.TCTeInfCteIdeTpServ.Item4 Then
            If Not String.IsNullOrEmpty(chCTeMM) Then
                ' Upper bound 0 gives an array of exactly one element, filled on the next line.
                infCTeNorm.infServVinc = New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfCTeMultimodal(0) {}
                infCTeNorm.infServVinc(0) = New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfCTeMultimodal
                infCTeNorm.infServVinc(0).chCTeMultimodal = chCTeMM
            End If
        End If
    End Sub

#End Region

#Region "Segmento D"

    ''' <summary>
    ''' Each row of the NF-e query becomes one infNFe entry, in the order the query returns them.
    ''' </summary>
    Private Sub LoadInfNFe(ByRef infDoc As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDoc)
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfNFe.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(query)

        If Not rs.EoF Then
            Dim InfNFe As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfNFe)
            Do Until rs.EoF

                Dim TCTeInfCteInfCTeNormInfDocInfNFe As New Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfNFe

                With TCTeInfCteInfCTeNormInfDocInfNFe
                    .chave = GetStringValue(rs.Fields.Item("U_chave").Value, False)
                    .PIN = GetStringValue(rs.Fields.Item("U_PIN").Value, False)
                    .dPrev = GetDateValue(rs.Fields.Item("U_dPrev").Value)

                    ' U_tpUT "T" attaches transport units and "C" attaches cargo units, both keyed
                    ' by the row's Code and the literal "55"; any other value attaches neither.
                    If rs.Fields.Item("U_tpUT").Value = "T" Then

                        LoadInfUnidTransp(rs.Fields.Item("Code").Value, "55", TCTeInfCteInfCTeNormInfDocInfNFe)

                    ElseIf rs.Fields.Item("U_tpUT").Value = "C" Then

                        LoadInfUnidCarga(rs.Fields.Item("Code").Value, "55", "*", TCTeInfCteInfCTeNormInfDocInfNFe)

                    End If

                End With

                InfNFe.Add(TCTeInfCteInfCTeNormInfDocInfNFe)

                ' Without MoveNext the loop would never reach EoF.
                rs.MoveNext()
            Loop

            ' Assigned only when at least one row exists, so an empty result leaves Items Nothing
            ' for the check in LoadTipoCte.
            infDoc.Items = InfNFe.ToArray

        End If

    End Sub

#End Region


End Class
End Namespace
