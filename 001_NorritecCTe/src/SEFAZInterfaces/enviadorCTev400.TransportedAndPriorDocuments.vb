' Builds the transported-document and prior-document sections of a version 4.00 CTe layout from
' SAP Business One recordsets. Each loader fetches a named SQL template from QueryController,
' fills its placeholders with the current document's DocEntry and DocObjectCodeEx or with a parent
' row's Code, runs it through a recordset from _SBOCompany, and maps each row into one layout
' object. Nested loaders run per row, so a note or other document can gain transport units. Each
' transport unit gets seals and cargo units, and each cargo unit gets its own seals. A collection
' property is assigned only when its query returns at least one row, so with no rows the target
' keeps what it already held.
Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400
    ''' <summary>
    ''' Adds one InfNF entry per returned row to infDoc.Items. Amounts are read through
    ''' GetNumericValue with 2 as the second argument, and the weight with 3.
    ''' </summary>
    Private Sub LoadInfNf(ByRef infDoc As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDoc)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadInfNf.R")
        ' The template must use {0} for DocEntry and {1} for DocObjectCodeEx. The values are
        ' spliced into the SQL text, not bound as parameters.
        sql = String.Format(sql, _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        ' With an empty result, infDoc.Items is left untouched rather than set to an empty array.
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfNF)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfNF
                Dim filho As Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfNF = filhaObj
                filho.nRoma = GetStringValue(rsInf.Fields.Item("U_nRoma").Value, False)
                filho.nPed = GetStringValue(rsInf.Fields.Item("U_nPed").Value, False)
                ConvertEnum(filho.mod, GetStringValue(rsInf.Fields.Item("U_mod").Value, False), Nothing, 2)
                filho.serie = GetStringValue(rsInf.Fields.Item("U_serie").Value, False)
                filho.nDoc = GetStringValue(rsInf.Fields.Item("U_nDoc").Value, False)
                filho.dEmi = GetDateValue(rsInf.Fields.Item("U_dEmi").Value)
                filho.vBC = GetNumericValue(rsInf.Fields.Item("U_vBC").Value, 2, False)
                filho.vICMS = GetNumericValue(rsInf.Fields.Item("U_vICMS").Value, 2, False)
                filho.vBCST = GetNumericValue(rsInf.Fields.Item("U_vBCST").Value, 2, False)
                filho.vST = GetNumericValue(rsInf.Fields.Item("U_vST").Value, 2, False)
                filho.vProd = GetNumericValue(rsInf.Fields.Item("U_vProd").Value, 2, False)
                filho.vNF = GetNumericValue(rsInf.Fields.Item("U_vNF").Value, 2, False)
                filho.nCFOP = GetStringValue(rsInf.Fields.Item("U_nCFOP").Value, False)
                filho.nPeso = GetNumericValue(rsInf.Fields.Item("U_nPeso").Value, 3, True)
                filho.PIN = GetStringValue(rsInf.Fields.Item("U_PIN").Value, False)
                filho.dPrev = GetDateValue(rsInf.Fields.Item("U_dPrev").Value)
                ' U_tpUT picks the child structure. "T" loads transport units, which then load
                ' their own cargo units. "C" attaches cargo units directly, using "*" as the
                ' transport-unit code. Any other value leaves the entry without units.
                If rsInf.Fields.Item("U_tpUT").Value = "T" Then
                    ' The row's Code and U_mod become the CodeDoc and ModDoc keys of the child
                    ' queries.
                    LoadInfUnidTransp(rsInf.Fields.Item("Code").Value, rsInf.Fields.Item("U_mod").Value, filhaObj)
                ElseIf rsInf.Fields.Item("U_tpUT").Value = "C" Then
                    LoadInfUnidCarga(rsInf.Fields.Item("Code").Value, rsInf.Fields.Item("U_mod").Value, "*", filhaObj)
                End If
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            ' Replaces any Items array already on infDoc with the rows read here.
            infDoc.Items = result.ToArray
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as LoadInfNf, but for other documents. Here U_tpDoc, not U_mod, is both the
    ''' enum source and the ModDoc key passed to the unit loaders.
    ''' </summary>
    Private Sub LoadInfOutros(ByRef infDoc As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDoc)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadInfOutros.R")
        sql = String.Format(sql, _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfOutros)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfOutros
                Dim filho As Layouts.CTe.V400.TCTeInfCteInfCTeNormInfDocInfOutros = filhaObj
                ' Unlike the NF fields, U_tpDoc goes to ConvertEnum raw, without GetStringValue.
                ConvertEnum(filho.tpDoc, rsInf.Fields.Item("U_tpDoc").Value, Nothing, 2)
                filho.descOutros = GetStringValue(rsInf.Fields.Item("U_descOutros").Value, False)
                filho.nDoc = GetStringValue(rsInf.Fields.Item("U_nDoc").Value, False)
                filho.dEmi = GetDateValue(rsInf.Fields.Item("U_dEmi").Value)
                filho.vDocFisc = GetNumericValue(rsInf.Fields.Item("U_vDocFisc").Value, 2, True)
                filho.dPrev = GetDateValue(rsInf.Fields.Item("U_dPrev").Value)
                If rsInf.Fields.Item("U_tpUT").Value = "T" Then
                    LoadInfUnidTransp(rsInf.Fields.Item("Code").Value, rsInf.Fields.Item("U_tpDoc").Value, filhaObj)
                ElseIf rsInf.Fields.Item("U_tpUT").Value = "C" Then
                    LoadInfUnidCarga(rsInf.Fields.Item("Code").Value, rsInf.Fields.Item("U_tpDoc").Value, "*", filhaObj)
                End If
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            infDoc.Items = result.ToArray
        End If
    End Sub
    ''' <summary>
    ''' Doc is typed Object so the same loader serves both InfNF and InfOutros entries. The final
    ''' Items assignment is late-bound, so Doc must expose an Items property that accepts a
    ''' TUnidadeTransp array, or the call fails at run time.
    ''' </summary>
    Private Sub LoadInfUnidTransp(ByVal CodeDoc As String, ByVal ModDoc As String, ByRef Doc As Object)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadInfUnidTransp.R")
        ' The template takes {0} as the parent document's Code and {1} as its model or document
        ' type.
        sql = String.Format(sql, CodeDoc, ModDoc)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TUnidadeTransp)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TUnidadeTransp
                Dim filho As Layouts.CTe.V400.TUnidadeTransp = filhaObj
                ConvertEnum(filho.tpUnidTransp, rsInf.Fields.Item("U_tpUnidTransp").Value, Nothing, 1)
                filho.idUnidTransp = GetStringValue(rsInf.Fields.Item("U_idUnidTransp").Value, False)
                filho.qtdRat = GetNumericValue(rsInf.Fields.Item("U_qtdRat").Value, 2, True)
                ' Seals are looked up with "*" as the cargo-unit code. Cargo units are then
                ' queried with the same document keys plus this unit's Code, which nests them
                ' under it.
                LoadLacUnidTransp(rsInf.Fields.Item("Code").Value, "*", filhaObj)
                LoadInfUnidCarga(CodeDoc, ModDoc, rsInf.Fields.Item("Code").Value, filhaObj)
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            ' Assigned only when at least one transport unit row exists.
            Doc.Items = result.ToArray()
        End If
    End Sub
    ''' <summary>
    ''' Called with "*" as CodeUT for cargo units tied directly to a document, and with a transport
    ''' unit's Code when nested. The template receives CodeDoc, ModDoc and CodeUT as {0}, {1} and
    ''' {2}.
    ''' </summary>
    Private Sub LoadInfUnidCarga(ByVal CodeDoc As String, ByVal ModDoc As String, ByVal CodeUT As String, ByRef Doc As Object)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadInfUnidCarga.R")
        sql = String.Format(sql, CodeDoc, ModDoc, CodeUT)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TUnidCarga)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TUnidCarga
                Dim filho As Layouts.CTe.V400.TUnidCarga = filhaObj
                ConvertEnum(filho.tpUnidCarga, rsInf.Fields.Item("U_tpUnidCarga").Value, Nothing, 1)
                filho.idUnidCarga = GetStringValue(rsInf.Fields.Item("U_idUnidCarga").Value, False)
                filho.qtdRat = GetNumericValue(rsInf.Fields.Item("U_qtdRat").Value, 2, True)
                ' The seal query is keyed by the incoming CodeUT, which may be "*", and by this
                ' cargo row's Code.
                LoadLacUnidCarga(CodeUT, rsInf.Fields.Item("Code").Value, filhaObj)
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            ' The runtime type decides the target property. For example, a call from
            ' LoadInfUnidTransp passes a TUnidadeTransp, so the array lands in infUnidCarga. A
            ' call from LoadInfNf with U_tpUT "C" passes an InfNF, so it lands in Items.
            If Doc.GetType Is GetType(Norritec.CTe.Layouts.CTe.V400.TUnidadeTransp) Then
                Doc.infUnidCarga = result.ToArray()
            Else
                Doc.Items = result.ToArray()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects seal numbers for one transport unit into lacUnidTransp. The only caller here passes
    ''' "*" as CodeUC.
    ''' </summary>
    Private Sub LoadLacUnidTransp(ByVal CodeUT As String, ByVal CodeUC As String, ByRef UT As Norritec.CTe.Layouts.CTe.V400.TUnidadeTransp)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadLacUnidTransp.R")
        sql = String.Format(sql, CodeUT, CodeUC)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TUnidadeTranspLacUnidTransp)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TUnidadeTranspLacUnidTransp
                Dim filho As Layouts.CTe.V400.TUnidadeTranspLacUnidTransp = filhaObj
                filho.nLacre = GetStringValue(rsInf.Fields.Item("U_nLacre").Value, False)
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            ' Left unset when the unit has no seal rows.
            UT.lacUnidTransp = result.ToArray()
        End If
    End Sub
    ''' <summary>
    ''' Collects seal numbers for one cargo unit into lacUnidCarga. CodeUT is "*" when the cargo
    ''' unit is not nested under a transport unit.
    ''' </summary>
    Private Sub LoadLacUnidCarga(ByVal CodeUT As String, ByVal CodeUC As String, ByRef UC As Norritec.CTe.Layouts.CTe.V400.TUnidCarga)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadLacUnidCarga.R")
        sql = String.Format(sql, CodeUT, CodeUC)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TUnidCargaLacUnidCarga)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TUnidCargaLacUnidCarga
                Dim filho As Layouts.CTe.V400.TUnidCargaLacUnidCarga = filhaObj
                filho.nLacre = GetStringValue(rsInf.Fields.Item("U_nLacre").Value, False)
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            UC.lacUnidCarga = result.ToArray()
        End If
    End Sub
    ''' <summary>
    ''' Each returned row describes one issuer of prior documents. Its Code keys the lookup of that
    ''' issuer's document identifiers.
    ''' </summary>
    Private Sub LoadEmiDocAnt(ByRef infCTeNorm As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNorm)
        Dim sql As String = Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadEmiDocAnt.R")
        sql = String.Format(sql, _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsInf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInf.DoQuery(sql)
        If Not rsInf.EoF Then
            Dim result As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormEmiDocAnt)
            While Not rsInf.EoF
                Dim filhaObj As New Layouts.CTe.V400.TCTeInfCteInfCTeNormEmiDocAnt
                Dim filho As Layouts.CTe.V400.TCTeInfCteInfCTeNormEmiDocAnt = filhaObj
                ' An empty or null U_CNPJ switches the choice element to CPF. A filled U_CNPJ wins
                ' even when U_CPF is also set.
                If String.IsNullOrEmpty(rsInf.Fields.Item("U_CNPJ").Value) Then
                    filho.ItemElementName = Layouts.CTe.V400.ItemChoiceType6.CPF
                    filho.Item = GetStringValue(rsInf.Fields.Item("U_CPF").Value, True)
                Else
                    filho.ItemElementName = Layouts.CTe.V400.ItemChoiceType6.CNPJ
                    filho.Item = GetStringValue(rsInf.Fields.Item("U_CNPJ").Value, True)
                End If
                filho.IE = GetStringValue(rsInf.Fields.Item("U_IE").Value, True)
                ' U_UF is passed to ConvertEnum raw, with Nothing and 2 as the remaining
                ' arguments, as in the other enum fields.
                ConvertEnum(filho.UF, rsInf.Fields.Item("U_UF").Value, Nothing, 2)
                filho.xNome = GetStringValue(rsInf.Fields.Item("U_xNome").Value, False)
                ' Must run before the add so the issuer already carries its idDocAnt entries. An
                ' issuer with none keeps idDocAnt unset.
                LoadDocAnt(filhaObj, rsInf.Fields.Item("Code").Value)
                result.Add(filhaObj)
                rsInf.MoveNext()
            End While
            ' Replaces docAnt on the normal CTe block only when at least one issuer row exists.
            infCTeNorm.docAnt = result.ToArray()
        End If
    End Sub
    ''' <summary>
    ''' Merges both kinds of prior-document identifiers for one issuer into a single list.
    ''' LoadIdDocAntPap adds its entries first and LoadIdDocAntEle second, and idDocAnt keeps that
    ''' order.
    ''' </summary>
    Private Sub LoadDocAnt(ByRef docAnt As Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormEmiDocAnt, ByVal CodeEmissor As String)
        Dim documentosAnt As New List(Of Norritec.CTe.Layouts.CTe.V400.TCTeInfCteInfCTeNormEmiDocAntIdDocAnt)
        LoadIdDocAntPap(documentosAnt, CodeEmissor)
        LoadIdDocAntEle(documentosAnt, CodeEmissor)
        ' idDocAnt stays unassigned when neither loader added anything, instead of becoming an
        ' empty array.
        If documentosAnt.Count > 0 Then
            docAnt.idDocAnt = documentosAnt.ToArray()
        End If
    End Sub
End Class
End Namespace
