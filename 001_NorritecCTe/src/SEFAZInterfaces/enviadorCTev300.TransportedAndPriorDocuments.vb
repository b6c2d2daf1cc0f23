' Builds the transported-document and prior-document parts of a CT-e 3.00 structure from SAP
' Business One recordsets. LoadInfNf and LoadInfOutros read rows tied to the current _doc, and the
' U_tpUT flag on each row decides whether it descends into transport units or cargo units.
' Transport units then load their seals and nested cargo units, and cargo units load their own
' seals. LoadEmiDocAnt reads prior-document issuers and passes each issuer's Code to LoadDocAnt,
' which gathers paper and electronic ids. Each query comes from QueryController by key and is
' filled by String.Format, and a parent array is set only when its query returns rows.
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Controllers

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300

    ''' <summary>
    ''' Turns the note rows of the current document into InfNF entries, and attaches transport or
    ''' cargo units to each entry where the row asks for them.
    ''' </summary>
    Private Sub LoadInfNf(ByRef infDoc As TCTeInfCteInfCTeNormInfDoc)
        ' The query text receives DocEntry and DocObjectCodeEx as format arguments 0 and 1.
        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfNf.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim _rsINfNF As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsINfNF.DoQuery(_sql)

        ' With no rows, infDoc.Items is left untouched rather than set to an empty array.
        If Not _rsINfNF.EoF Then

            Dim infListNF = New List(Of TCTeInfCteInfCTeNormInfDocInfNF)
            While Not _rsINfNF.EoF
                Dim InfNF As New TCTeInfCteInfCTeNormInfDocInfNF
                With InfNF
                    .nRoma = GetStringValue(_rsINfNF.Fields.Item("U_nRoma").Value, False)
                    .nPed = GetStringValue(_rsINfNF.Fields.Item("U_nPed").Value, False)
                    ConvertEnum(.mod, GetStringValue(_rsINfNF.Fields.Item("U_mod").Value, False), Nothing, 2)
                    .serie = GetStringValue(_rsINfNF.Fields.Item("U_serie").Value, False)
                    .nDoc = GetStringValue(_rsINfNF.Fields.Item("U_nDoc").Value, False)
                    .dEmi = GetDateValue(_rsINfNF.Fields.Item("U_dEmi").Value)
                    .vBC = GetNumericValue(_rsINfNF.Fields.Item("U_vBC").Value, 2, False)
                    .vICMS = GetNumericValue(_rsINfNF.Fields.Item("U_vICMS").Value, 2, False)
                    .vBCST = GetNumericValue(_rsINfNF.Fields.Item("U_vBCST").Value, 2, False)
                    .vST = GetNumericValue(_rsINfNF.Fields.Item("U_vST").Value, 2, False)
                    .vProd = GetNumericValue(_rsINfNF.Fields.Item("U_vProd").Value, 2, False)
                    .vNF = GetNumericValue(_rsINfNF.Fields.Item("U_vNF").Value, 2, False)
                    .nCFOP = GetStringValue(_rsINfNF.Fields.Item("U_nCFOP").Value, False)
                    .nPeso = GetNumericValue(_rsINfNF.Fields.Item("U_nPeso").Value, 3, True)
                    .PIN = GetStringValue(_rsINfNF.Fields.Item("U_PIN").Value, False)
                    .dPrev = GetDateValue(_rsINfNF.Fields.Item("U_dPrev").Value)
                End With

                ' Only "T" and "C" attach units, so any other value, including empty, leaves the
                ' entry without units.
                If _rsINfNF.Fields.Item("U_tpUT").Value = "T" Then
                    ' Units are keyed by the note's Code and the raw U_mod text, not by the enum
                    ' that ConvertEnum produced.
                    LoadInfUnidTransp(_rsINfNF.Fields.Item("Code").Value, _rsINfNF.Fields.Item("U_mod").Value, InfNF)
                ElseIf _rsINfNF.Fields.Item("U_tpUT").Value = "C" Then
                    ' The literal "*" fills the transport-unit slot because these cargo units hang
                    ' directly off the note rather than off a transport unit.
                    LoadInfUnidCarga(_rsINfNF.Fields.Item("Code").Value, _rsINfNF.Fields.Item("U_mod").Value, "*", InfNF)
                End If

                infListNF.Add(InfNF)
                _rsINfNF.MoveNext()
            End While

            ' This assignment replaces whatever Items held, and LoadInfOutros writes the same
            ' property.
            infDoc.Items = infListNF.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Mirrors LoadInfNf for non-note documents, using U_tpDoc where LoadInfNf uses the model.
    ''' </summary>
    Private Sub LoadInfOutros(ByRef infDoc As TCTeInfCteInfCTeNormInfDoc)
        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfOutros.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim _rsInfOutros As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsInfOutros.DoQuery(_sql)

        If Not _rsInfOutros.EoF Then

            Dim infListOutros = New List(Of TCTeInfCteInfCTeNormInfDocInfOutros)
            While Not _rsInfOutros.EoF
                Dim InfOutros As New TCTeInfCteInfCTeNormInfDocInfOutros
                With InfOutros
                    ' The raw field value is passed here, without GetStringValue, unlike U_mod in
                    ' LoadInfNf.
                    ConvertEnum(.tpDoc, _rsInfOutros.Fields.Item("U_tpDoc").Value, Nothing, 2)
                    .descOutros = GetStringValue(_rsInfOutros.Fields.Item("U_descOutros").Value, False)
                    .nDoc = GetStringValue(_rsInfOutros.Fields.Item("U_nDoc").Value, False)
                    .dEmi = GetDateValue(_rsInfOutros.Fields.Item("U_dEmi").Value)
                    .vDocFisc = GetNumericValue(_rsInfOutros.Fields.Item("U_vDocFisc").Value, 2, True)

                    .dPrev = GetDateValue(_rsInfOutros.Fields.Item("U_dPrev").Value)
                End With

                If _rsInfOutros.Fields.Item("U_tpUT").Value = "T" Then
                    ' The document type, not a note model, is the second key for the unit query.
                    LoadInfUnidTransp(_rsInfOutros.Fields.Item("Code").Value, _rsInfOutros.Fields.Item("U_tpDoc").Value, InfOutros)
                ElseIf _rsInfOutros.Fields.Item("U_tpUT").Value = "C" Then
                    LoadInfUnidCarga(_rsInfOutros.Fields.Item("Code").Value, _rsInfOutros.Fields.Item("U_tpDoc").Value, "*", InfOutros)
                End If

                infListOutros.Add(InfOutros)
                _rsInfOutros.MoveNext()
            End While

            infDoc.Items = infListOutros.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Doc is late-bound, so the caller may pass an InfNF or an InfOutros entry, and the object
    ''' must expose an Items property at run time.
    ''' </summary>
    Private Sub LoadInfUnidTransp(ByVal CodeDoc As String, ByVal ModDoc As String, ByRef Doc As Object)

        ' CodeDoc and ModDoc fill format arguments 0 and 1 of the transport-unit query.
        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfUnidTransp.R"), CodeDoc, ModDoc)
        Dim _rsInfUT As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsInfUT.DoQuery(_sql)

        If Not _rsInfUT.EoF Then

            Dim infUTList = New List(Of TUnidadeTransp)
            While Not _rsInfUT.EoF
                Dim infUT As New TUnidadeTransp
                With infUT
                    ConvertEnum(.tpUnidTransp, _rsInfUT.Fields.Item("U_tpUnidTransp").Value, Nothing, 1)
                    .idUnidTransp = GetStringValue(_rsInfUT.Fields.Item("U_idUnidTransp").Value, False)
                    .qtdRat = GetNumericValue(_rsInfUT.Fields.Item("U_qtdRat").Value, 2, True)
                End With
                ' Seals are read with "*" as the cargo-unit code. Cargo units reuse the parent
                ' document's keys plus this unit's Code, and because infUT is a TUnidadeTransp
                ' they land in infUnidCarga.
                LoadLacUnidTransp(_rsInfUT.Fields.Item("Code").Value, "*", infUT)
                LoadInfUnidCarga(CodeDoc, ModDoc, _rsInfUT.Fields.Item("Code").Value, infUT)
                infUTList.Add(infUT)
                _rsInfUT.MoveNext()
            End While

            ' Units go into the parent's Items, the same property the document-level cargo path
            ' uses.
            Doc.Items = infUTList.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Called in two ways: directly for a document, with CodeUT "*", or from LoadInfUnidTransp with
    ''' a real transport-unit code. The type of Doc decides where the result goes.
    ''' </summary>
    Private Sub LoadInfUnidCarga(ByVal CodeDoc As String, ByVal ModDoc As String, ByVal CodeUT As String, ByRef Doc As Object)

        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadInfUnidCarga.R"), CodeDoc, ModDoc, CodeUT)
        Dim _rsInfUC As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsInfUC.DoQuery(_sql)

        If Not _rsInfUC.EoF Then

            Dim infUCList = New List(Of TUnidCarga)
            While Not _rsInfUC.EoF
                Dim infUC As New TUnidCarga
                With infUC
                    ConvertEnum(.tpUnidCarga, _rsInfUC.Fields.Item("U_tpUnidCarga").Value, Nothing, 1)
                    .idUnidCarga = GetStringValue(_rsInfUC.Fields.Item("U_idUnidCarga").Value, False)
                    .qtdRat = GetNumericValue(_rsInfUC.Fields.Item("U_qtdRat").Value, 2, True)
                End With
                ' The seal lookup gets the transport-unit key ("*" when there is no parent unit)
                ' and this cargo unit's Code, in the order LoadLacUnidCarga expects.
                LoadLacUnidCarga(CodeUT, _rsInfUC.Fields.Item("Code").Value, infUC)
                infUCList.Add(infUC)
                _rsInfUC.MoveNext()
            End While

            ' The check matches the exact type only, so a subclass of TUnidadeTransp would take
            ' the Items branch.
            If Doc.GetType() Is GetType(TUnidadeTransp) Then
                Doc.infUnidCarga = infUCList.ToArray
            Else
                Doc.Items = infUCList.ToArray
            End If
        End If

        ' The recordset is released whether or not the query returned rows.
        Helpers.ComObjectHelper.Release(_rsInfUC)

    End Sub

    ''' <summary>
    ''' Reads seal numbers for one transport unit. The caller passes "*" as CodeUC, so the query
    ''' receives that literal in argument 1.
    ''' </summary>
    Private Sub LoadLacUnidTransp(ByVal CodeUT As String, ByVal CodeUC As String, ByRef UT As TUnidadeTransp)

        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadLacUnidTransp.R"), CodeUT, CodeUC)
        Dim _rsLacUT As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsLacUT.DoQuery(_sql)

        If Not _rsLacUT.EoF Then

            Dim lacUTList = New List(Of TUnidadeTranspLacUnidTransp)
            While Not _rsLacUT.EoF
                Dim lacUT As New TUnidadeTranspLacUnidTransp
                With lacUT
                    .nLacre = GetStringValue(_rsLacUT.Fields.Item("U_nLacre").Value, False)
                End With
                lacUTList.Add(lacUT)
                _rsLacUT.MoveNext()
            End While

            ' If there are no seal rows, lacUnidTransp keeps its prior value.
            UT.lacUnidTransp = lacUTList.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Reads seal numbers for one cargo unit, keyed by the enclosing transport-unit code (or "*")
    ''' and the cargo unit's own Code.
    ''' </summary>
    Private Sub LoadLacUnidCarga(ByVal CodeUT As String, ByVal CodeUC As String, ByRef UC As TUnidCarga)

        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadLacUnidCarga.R"), CodeUT, CodeUC)
        Dim _rsLacUC As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsLacUC.DoQuery(_sql)

        If Not _rsLacUC.EoF Then

            Dim lacUCList = New List(Of TUnidCargaLacUnidCarga)
            While Not _rsLacUC.EoF
                Dim lacUC As New TUnidCargaLacUnidCarga
                With lacUC
                    .nLacre = GetStringValue(_rsLacUC.Fields.Item("U_nLacre").Value, False)
                End With
                lacUCList.Add(lacUC)
                _rsLacUC.MoveNext()
            End While

            ' If there are no seal rows, lacUnidCarga keeps its prior value.
            UC.lacUnidCarga = lacUCList.ToArray
        End If

    End Sub


    ''' <summary>
    ''' Builds one docAnt entry per issuer of prior documents for the current document, each
    ''' carrying its own list of document ids.
    ''' </summary>
    Private Sub LoadEmiDocAnt(ByRef infCTeNorm As TCTeInfCteInfCTeNorm)
        Dim _sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadEmiDocAnt.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim _rsEmiDocAnt As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        _rsEmiDocAnt.DoQuery(_sql)

        If Not _rsEmiDocAnt.EoF Then

            Dim _listEnmiDocAnt As New List(Of TCTeInfCteInfCTeNormEmiDocAnt)
            While Not _rsEmiDocAnt.EoF
                Dim EmiDocAnt As New TCTeInfCteInfCTeNormEmiDocAnt
                With EmiDocAnt
                    ' A null or empty CNPJ selects CPF even when U_CPF is empty too, so the CNPJ
                    ' branch runs only when a CNPJ is present.
                    If String.IsNullOrEmpty(_rsEmiDocAnt.Fields.Item("U_CNPJ").Value) Then
                        ' ItemElementName tells the XML serializer whether Item is written as a
                        ' CPF or a CNPJ element, so it must be set together with Item.
                        .ItemElementName = ItemChoiceType5.CPF
                        .Item = GetStringValue(_rsEmiDocAnt.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType5.CNPJ
                        .Item = GetStringValue(_rsEmiDocAnt.Fields.Item("U_CNPJ").Value, True)
                    End If
                    .IE = GetStringValue(_rsEmiDocAnt.Fields.Item("U_IE").Value, True)
                    ConvertEnum(.UF, _rsEmiDocAnt.Fields.Item("U_UF").Value, Nothing, 2)
                    .xNome = GetStringValue(_rsEmiDocAnt.Fields.Item("U_xNome").Value, False)
                End With
                ' The issuer's Code is the link between this issuer and its paper and electronic
                ' document ids.
                LoadDocAnt(EmiDocAnt, _rsEmiDocAnt.Fields.Item("Code").Value)
                _listEnmiDocAnt.Add(EmiDocAnt)
                _rsEmiDocAnt.MoveNext()
            End While

            ' The docAnt property is set only when at least one issuer row exists.
            infCTeNorm.docAnt = _listEnmiDocAnt.ToArray
        End If


    End Sub

    ''' <summary>
    ''' Collects the prior-document ids for one issuer into a single shared list.
    ''' </summary>
    Private Sub LoadDocAnt(ByRef docAnt As TCTeInfCteInfCTeNormEmiDocAnt,
                           ByVal CodeEmissor As String)

        Dim _listDocAnt As New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt)

        ' Paper ids are appended first and electronic ids second, which fixes their order in
        ' idDocAnt.
        LoadIdDocAntPap(_listDocAnt, CodeEmissor)
        LoadIdDocAntEle(_listDocAnt, CodeEmissor)


        ' If neither loader adds an id, idDocAnt is left unset instead of holding an empty array.
        If _listDocAnt.Count > 0 Then
            docAnt.idDocAnt = _listDocAnt.ToArray
        End If


    End Sub


End Class
End Namespace
