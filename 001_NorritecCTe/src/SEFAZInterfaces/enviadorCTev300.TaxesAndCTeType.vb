' Fills the tax block and the CT-e type block of the CT-e 3.00 layout object held in _TCTe, using
' data read through SAP Business One recordsets. Each loader fetches a stored query template by
' key and formats it with the current document's DocEntry and DocObjectCodeEx. It runs the query
' through a Recordset from _SBOCompany and copies the columns into layout objects. LoadTipoCte
' picks the normal/substitute, complement or annulment branch from U_tpCTe. For the normal branch
' it calls the document, cargo and modal loaders in turn before assigning infCte.Item. Several
' branches test _TCTe.infCte.ide, so ide must already be filled when they run.
Imports B1Tax.Utils.Abstractions
Imports System.Dynamic
Imports Norritec.CTe.Layouts

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300

    ''' <summary>
    ''' Builds exactly one ICMS group from the first row of the query, choosing the layout type by
    ''' the text in U_CST.
    ''' </summary>
    Private Sub LoadICMS()
        ' In the template, {0} receives the document's DocEntry and {1} its DocObjectCodeEx.
        Dim key As String = Controllers.QueryController.GetQuery("enviCTe.LoadICMS.R")
        Dim Query As String = String.Format(key, _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(Query)

        ' Only the first row is read; an empty result leaves imp.ICMS as it was.
        If Not rs.EoF Then
            Dim vCST As String
            Dim ImpICMS As Object = Nothing

            vCST = rs.Fields.Item("U_CST").Value

            ' The CST match is an exact string comparison, so a value such as "0" or " 00" matches
            ' no branch and nothing is set.
            If vCST = "00" Then
                Dim ImpICMS00 As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS00
                With ImpICMS00
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS00CST.Item00
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ImpICMS = ImpICMS00

            ElseIf vCST = "20" Then
                Dim ImpICMS20 As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS20
                With ImpICMS20
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS20CST.Item20
                    .pRedBC = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, False)
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ImpICMS = ImpICMS20

            ElseIf vCST = "40" Or vCST = "41" Or vCST = "51" Then
                Dim ImpICMS45 As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS45
                With ImpICMS45
                    ' ConvertEnum is handed the CST member together with the text code, for
                    ' example "41", so that one type can serve all three codes.
                    ConvertEnum(.CST, vCST, Nothing, 2)
                End With
                ImpICMS = ImpICMS45

            ElseIf vCST = "60" Then
                Dim ImpICMS60 As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS60
                With ImpICMS60
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS60CST.Item60
                    ' For CST 60, the general U_vBC, U_pICMS and U_vICMS columns are copied into
                    ' the retained-ST fields rather than into separate columns.
                    .vBCSTRet = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .vICMSSTRet = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                    .pICMSSTRet = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vCred = GetNumericValue(rs.Fields.Item("U_vCred").Value, 2, True)
                End With
                ImpICMS = ImpICMS60

            ElseIf vCST = "81" Then
                Dim ImpICMSOutraUF As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMSOutraUF
                With ImpICMSOutraUF
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMSOutraUFCST.Item90
                    .pRedBCOutraUF = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, True)
                    .vBCOutraUF = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMSOutraUF = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMSOutraUF = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                End With
                ImpICMS = ImpICMSOutraUF

            ElseIf vCST = "80" Or vCST = "90" Then
                Dim ImpICMS90 As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS90
                With ImpICMS90
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMS90CST.Item90
                    .pRedBC = GetNumericValue(rs.Fields.Item("U_pRedBC").Value, 2, True)
                    .vBC = GetNumericValue(rs.Fields.Item("U_vBC").Value, 2, False)
                    .pICMS = GetNumericValue(rs.Fields.Item("U_pICMS").Value, 2, False)
                    .vICMS = GetNumericValue(rs.Fields.Item("U_vICMS").Value, 2, False)
                    .vCred = GetNumericValue(rs.Fields.Item("U_vCred").Value, 2, True)

                End With
                ImpICMS = ImpICMS90

            ElseIf vCST = "SN" Then
                Dim ImpICMSSN As New Norritec.CTe.Layouts.ProcCTe.v300.TImpICMSSN
                With ImpICMSSN
                    .CST = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMSSNCST.Item90
                    .indSN = Norritec.CTe.Layouts.ProcCTe.v300.TImpICMSSNIndSN.Item1
                End With
                ImpICMS = ImpICMSSN

            End If

            ' ImpICMS stays Nothing when U_CST matched no branch, so an unrecognised code never
            ' replaces the ICMS element; _TCTe.infCte.imp must already exist for this assignment.
            If Not ImpICMS Is Nothing Then
                _TCTe.infCte.imp.ICMS = New Norritec.CTe.Layouts.ProcCTe.v300.TImp()
                _TCTe.infCte.imp.ICMS.Item = ImpICMS
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the destination-state ICMS sharing group from the first row of its query; with no
    ''' rows, ICMSUFFim is left untouched.
    ''' </summary>
    Private Sub LoadICMS_UFDEST()

        Dim key As String = Controllers.QueryController.GetQuery("enviCTe.LoadICMS_UFDEST.R")
        Dim Query As String = String.Format(key, _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(Query)

        If Not rs.EoF Then
            Dim ImpICMSUFFim As New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteImpICMSUFFim
            With ImpICMSUFFim
                .vBCUFFim = GetNumericValue(rs.Fields.Item("U_vBCUFFim").Value, 2, False)
                .pICMSUFFim = GetNumericValue(rs.Fields.Item("U_pICMSUFFim").Value, 2, False)
                .pICMSInter = GetNumericValue(rs.Fields.Item("U_pICMSInter").Value, 2, False)
                .vICMSUFFim = GetNumericValue(rs.Fields.Item("U_vICMSUFFim").Value, 2, False)
                .vICMSUFIni = GetNumericValue(rs.Fields.Item("U_vICMSUFIni").Value, 2, False)
                .pFCPUFFim = GetNumericValue(rs.Fields.Item("U_pFCPUFFim").Value, 2, False)
                .vFCPUFFim = GetNumericValue(rs.Fields.Item("U_vFCPUFFim").Value, 2, False)

            End With
            _TCTe.infCte.imp.ICMSUFFim = New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteImpICMSUFFim()
            _TCTe.infCte.imp.ICMSUFFim = ImpICMSUFFim
        End If

    End Sub

    ''' <summary>
    ''' Chooses which infCte.Item variant to build from U_tpCTe: "0" and "3" build infCTeNorm, "1"
    ''' builds infCteComp and "2" builds infCteAnu. Any other value leaves Item unassigned.
    ''' </summary>
    Private Sub LoadTipoCte(ByRef rsIde As SAPbobsCOM.Recordset)
        If rsIde.Fields.Item("U_tpCTe").Value = "0" _
        Or rsIde.Fields.Item("U_tpCTe").Value = "3" Then
            Dim infCTeNorm As New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm()
            ' Service types Item3 and Item4 skip the fiscal document list entirely, so ide.tpServ
            ' must be set before this call.
            If _TCTe.infCte.ide.tpServ <> Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteIdeTpServ.Item3 _
            And _TCTe.infCte.ide.tpServ <> Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteIdeTpServ.Item4 Then
                infCTeNorm.infDoc = New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfDoc()
                ' U_tpDocNf selects the loader: "0" for NF-e keys, "1" for paper notes and "2" for
                ' other documents. Any other value leaves Items as Nothing, which triggers the
                ' exception below.
                Select Case rsIde.Fields.Item("U_tpDocNf").Value
                    Case "0"
                        LoadInfNFe(infCTeNorm.infDoc)

                    Case "1"
                        LoadInfNf(infCTeNorm.infDoc)

                    Case "2"
                        LoadInfOutros(infCTeNorm.infDoc)

                End Select
                ' Also fires when the chosen loader found no rows, because LoadInfNFe only assigns
                ' Items when its query returns data.
                If infCTeNorm.infDoc.Items Is Nothing Then Throw New Exception("Informações dos documentos fiscais devem ser preenchidas.")
            End If

            ' These loaders run whatever the service type is; the globalised and multimodal ones
            ' check ide themselves.
            LoadEmiDocAnt(infCTeNorm)
            LoadVeicNovos(infCTeNorm)
            LoadCobr(infCTeNorm)
            LoadInfCarga(infCTeNorm)
            LoadInfGlobalizado(infCTeNorm, rsIde.Fields.Item("U_xObs").Value)
            LoadchCTeMultimodal(infCTeNorm, rsIde.Fields.Item("U_chCTeMM").Value)
            ' Only a substitute CT-e (tpCTe "3") receives the substitution data.
            If rsIde.Fields.Item("U_tpCTe").Value = "3" Then
                LoadInfCteSub(infCTeNorm)
            End If

            ' An unrecognised U_modal adds no modal data, but infCTeNorm is still assigned below.
            Select Case rsIde.Fields.Item("U_modal").Value
                Case "01"
                    LoadRodo(infCTeNorm)

                Case "02"
                    LoadAereo(infCTeNorm)

                Case "03"
                    LoadAquav(infCTeNorm)

                Case "04"
                    LoadFerrov(infCTeNorm)

                Case "05"
                    LoadDuto(infCTeNorm)

                Case "06"
                    LoadMultimodal(infCTeNorm)

            End Select

            ' Assigned only after every loader has run, so infCte.Item is never left holding a
            ' partly built normal block when a loader throws.
            _TCTe.infCte.Item = infCTeNorm

        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "1" Then
            Dim infCteComp As New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCteComp
            With infCteComp
                ' A complement CT-e carries only the key of the CT-e it complements.
                .chCTe = GetStringValue(CStr(rsIde.Fields.Item("U_chCteComp").Value), False)
            End With
            _TCTe.infCte.Item = infCteComp

        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "2" Then
            Dim infCteAnu As New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCteAnu
            With infCteAnu
                .chCte = GetStringValue(CStr(rsIde.Fields.Item("U_chCteAnu").Value), False)
                ' An annulment CT-e carries the annulled CT-e key and the date taken from
                ' U_dEmiDecAnu.
                .dEmi = GetDateValue(rsIde.Fields.Item("U_dEmiDecAnu").Value)
            End With
            _TCTe.infCte.Item = infCteAnu

        End If

    End Sub


    ''' <summary>
    ''' Adds the globalised observation only when ide.indGlobalizado is Item1 and ObsGlob has text;
    ''' otherwise infGlobalizado is left unset.
    ''' </summary>
    Private Sub LoadInfGlobalizado(ByRef infCTeNorm As Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm, ObsGlob As String)
        'Verifica CTe Globalizado -3
        If _TCTe.infCte.ide.indGlobalizado = Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteIdeIndGlobalizado.Item1 Then
            'Verifica se Observação é diferente de vazio ou diferente de Nothing 
            If Not String.IsNullOrEmpty(ObsGlob) Then
                infCTeNorm.infGlobalizado = New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfGlobalizado()
                infCTeNorm.infGlobalizado.xObs = ObsGlob
            End If
        End If
    End Sub

    ''' <summary>
    ''' Links the multimodal CT-e key only when ide.tpServ is Item4 and chCTeMM is not empty.
    ''' </summary>
    Private Sub LoadchCTeMultimodal(ByRef infCTeNorm As Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm, chCTeMM As String)
        'Verifica se o Tipo de Serviço é CTe Multimodal -4
        If _TCTe.infCte.ide.tpServ = Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteIdeTpServ.Item4 Then
            'Verifica se a chave de acesso do CTe atrelado ao Multimodal é diferente de vazio ou diferente de Nothing 
            If Not String.IsNullOrEmpty(chCTeMM) Then
                ' ReDim without Preserve discards any earlier entries and leaves an array of
                ' exactly one element.
                ReDim infCTeNorm.infServVinc(0)

                infCTeNorm.infServVinc(0) = New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfCTeMultimodal()

                infCTeNorm.infServVinc(0).chCTeMultimodal = chCTeMM
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns every row of its query into one NF-e entry, in the order the rows are returned, and
    ''' stores them all as infDoc.Items.
    ''' </summary>
    Private Sub LoadInfNFe(ByRef infDoc As Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfDoc)
        Dim key As String = Controllers.QueryController.GetQuery("enviCTe.LoadInfNFe.R")
        Dim Query As String = String.Format(key, _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(Query)

        ' With no rows, Items stays Nothing, and LoadTipoCte then throws.
        If Not rs.EoF Then
            Dim mListInfNFe As New List(Of Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfDocInfNFe)

            Do While Not rs.EoF
                Dim InfNfe As New Norritec.CTe.Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfDocInfNFe()
                With InfNfe
                    .chave = GetStringValue(CStr(rs.Fields.Item("U_chave").Value), False)
                    .PIN = GetStringValue(CStr(rs.Fields.Item("U_PIN").Value), False)
                    .dPrev = GetDateValue(rs.Fields.Item("U_dPrev").Value)

                End With

                ' U_tpUT "T" attaches transport units and "C" attaches cargo units; any other
                ' value attaches neither. The row's Code and the literal "55" are passed on to
                ' pick the matching unit rows.
                If rs.Fields.Item("U_tpUT").Value = "T" Then
                    LoadInfUnidTransp(rs.Fields.Item("Code").Value, "55", InfNfe)

                ElseIf rs.Fields.Item("U_tpUT").Value = "C" Then
                    LoadInfUnidCarga(rs.Fields.Item("Code").Value, "55", "*", InfNfe)

                End If

                mListInfNFe.Add(InfNfe)
                ' MoveNext comes after Add so each row is stored once; dropping it would loop
                ' forever on the first row.
                rs.MoveNext()

            Loop

            ' ToArray replaces whatever Items held before with this NF-e list.
            infDoc.Items = mListInfNFe.ToArray()

        End If

    End Sub


End Class
End Namespace
