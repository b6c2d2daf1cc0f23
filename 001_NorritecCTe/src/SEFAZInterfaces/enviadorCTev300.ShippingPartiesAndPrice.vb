' Copies the CT-e shipping parties and the service price breakdown into the `_TCTe.infCte` tree
' being built. Sources are SAP Business One recordsets, read through named queries from
' QueryController. Each loader formats its query with the current `_doc` entry and object code and
' runs it on a Recordset from `_SBOCompany`. For the sender, expediter, receiver and recipient,
' one row fills one node. For the price breakdown, every returned row becomes one component. All
' methods write into the shared `_TCTe`, so its `infCte` must exist before any of them runs, and
' `infCte.vPrest` must exist before LoadComp.
Imports SAPbobsCOM
Imports sefazv300 = Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Layouts.ProcCTe.v300

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev300

#Region "Documento de identificação"

#Region "Remetente"
    ''' <summary>
    ''' Builds the sender node and its address from the first row of the `enviCTe.LoadRem.R` query;
    ''' `xFant` is filled only for this party.
    ''' </summary>
    Private Sub LoadRem()
        ' DocEntry is the first format argument and DocObjectCodeEx the second, so the stored
        ' query text must use its placeholders in that order.
        Dim query = String.Format(QueryController.GetQuery("enviCTe.LoadRem.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRS As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRS.DoQuery(query)

        ' Only the current row is read, and any further rows are ignored. With no row, `rem` is
        ' not assigned and keeps whatever it held before.
        If Not oRS.EoF Then
            _TCTe.infCte.[rem] = New sefazv300.TCTeInfCteRem
            _TCTe.infCte.[rem].enderReme = New sefazv300.TEndereco

            With _TCTe.infCte.[rem]
                ' The tax id slot is exclusive: an empty `U_CNPJ` selects CPF and copies `U_CPF`,
                ' otherwise CNPJ wins even if `U_CPF` is also set. A row with CNPJ "" and CPF
                ' "12345678901" yields ItemElementName CPF and Item "12345678901".
                If String.IsNullOrEmpty(oRS.Fields.Item("U_CNPJ").Value) Then
                    .ItemElementName = ItemChoiceType1.CPF
                    .Item = GetStringValue(oRS.Fields.Item("U_CPF").Value)
                Else
                    .ItemElementName = ItemChoiceType1.CNPJ
                    .Item = GetStringValue(oRS.Fields.Item("U_CNPJ").Value)
                End If

                .IE = GetStringValue(oRS.Fields.Item("U_IE").Value)
                .xNome = GetStringValue(oRS.Fields.Item("U_xNome").Value, False)
                .xFant = GetStringValue(oRS.Fields.Item("U_xFant").Value, False)
                .fone = GetStringValue(oRS.Fields.Item("U_fone").Value)
                .email = GetStringContem(oRS.Fields.Item("U_email").Value)

                ' `enderReme` was created right after `rem`, before the outer With block, so this
                ' nested block writes into a live object.
                With .enderReme
                    .xLgr = GetStringValue(oRS.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(oRS.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(oRS.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(oRS.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(oRS.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(oRS.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(oRS.Fields.Item("U_CEP").Value)
                    ' The raw field value is handed to ConvertEnum together with the target `UF`
                    ' member.
                    ConvertEnum(.UF, oRS.Fields.Item("U_UF").Value)
                    .cPais = GetStringValue(oRS.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(oRS.Fields.Item("U_xPais").Value, False)
                End With
            End With
        End If

    End Sub
#End Region

#Region "Expedidor"
    ''' <summary>
    ''' Fills the expediter node the same way as the sender, from the `enviCTe.LoadExped.R` query,
    ''' with no trade name.
    ''' </summary>
    Private Sub LoadExped()
        Dim query = String.Format(QueryController.GetQuery("enviCTe.LoadExped.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRS As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRS.DoQuery(query)

        ' With no row, `exped` is not created here.
        If Not oRS.EoF Then
            _TCTe.infCte.exped = New sefazv300.TCTeInfCteExped
            With _TCTe.infCte.exped
                ' CPF is used only when `U_CNPJ` is empty; otherwise CNPJ is taken.
                If String.IsNullOrEmpty(oRS.Fields.Item("U_CNPJ").Value) Then
                    .ItemElementName = ItemChoiceType2.CPF
                    .Item = GetStringValue(oRS.Fields.Item("U_CPF").Value)
                Else
                    .ItemElementName = ItemChoiceType2.CNPJ
                    .Item = GetStringValue(oRS.Fields.Item("U_CNPJ").Value)
                End If
                .IE = GetStringValue(oRS.Fields.Item("U_IE").Value)
                .xNome = GetStringValue(oRS.Fields.Item("U_xNome").Value, False)
                .fone = GetStringValue(oRS.Fields.Item("U_fone").Value)
                .email = GetStringContem(oRS.Fields.Item("U_email").Value)

                ' The address object must be assigned before the nested With, which reads
                ' `enderExped` once and writes into that instance.
                .enderExped = New TEndereco
                With .enderExped
                    .xLgr = GetStringValue(oRS.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(oRS.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(oRS.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(oRS.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(oRS.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(oRS.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(oRS.Fields.Item("U_CEP").Value)
                    ' This loader first passes the UF field through GetStringValue before
                    ' ConvertEnum, whereas the other party loaders pass the raw field value.
                    ConvertEnum(.UF, GetStringValue(oRS.Fields.Item("U_UF").Value, False))
                    .cPais = GetStringValue(oRS.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(oRS.Fields.Item("U_xPais").Value, False)
                End With
            End With
        End If

    End Sub
#End Region

#Region "Recebedor"
    ''' <summary>
    ''' Fills the receiver node from the `enviCTe.LoadReceb.R` query, following the same one-row,
    ''' CNPJ-over-CPF pattern as the other parties.
    ''' </summary>
    Private Sub LoadReceb()
        Dim query = String.Format(QueryController.GetQuery("enviCTe.LoadReceb.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRS As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRS.DoQuery(query)


        ' A query with no rows leaves `receb` unassigned by this method.
        If Not oRS.EoF Then
            _TCTe.infCte.receb = New sefazv300.TCTeInfCteReceb()
            With _TCTe.infCte.receb
                If String.IsNullOrEmpty(oRS.Fields.Item("U_CNPJ").Value) Then
                    .ItemElementName = ItemChoiceType3.CPF
                    .Item = GetStringValue(oRS.Fields.Item("U_CPF").Value)
                Else
                    .ItemElementName = ItemChoiceType3.CNPJ
                    .Item = GetStringValue(oRS.Fields.Item("U_CNPJ").Value)
                End If
                .IE = GetStringValue(oRS.Fields.Item("U_IE").Value)
                .xNome = GetStringValue(oRS.Fields.Item("U_xNome").Value, False)
                .fone = GetStringValue(oRS.Fields.Item("U_fone").Value, False)
                .email = GetStringContem(oRS.Fields.Item("U_email").Value)

                ' Created before the nested With so the address fields have a target.
                .enderReceb = New TEndereco
                With .enderReceb
                    .xLgr = GetStringValue(oRS.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(oRS.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(oRS.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(oRS.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(oRS.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(oRS.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(oRS.Fields.Item("U_CEP").Value)
                    ConvertEnum(.UF, oRS.Fields.Item("U_UF").Value)
                    .cPais = GetStringValue(oRS.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(oRS.Fields.Item("U_xPais").Value, False)
                End With
            End With
        End If

    End Sub
#End Region

#Region "Destinatário"
    ''' <summary>
    ''' Fills the recipient node from the `enviCTe.LoadDest.R` query. It is the only party loader
    ''' that also copies `ISUF`.
    ''' </summary>
    Private Sub LoadDest()
        Dim query = String.Format(QueryController.GetQuery("enviCTe.LoadDest.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRS As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRS.DoQuery(query)

        ' When the query returns nothing, `dest` is not assigned here.
        If Not oRS.EoF Then
            _TCTe.infCte.dest = New sefazv300.TCTeInfCteDest()
            With _TCTe.infCte.dest
                ' An empty `U_CNPJ` switches the identifier to CPF. Any non-empty CNPJ takes
                ' precedence.
                If String.IsNullOrEmpty(oRS.Fields.Item("U_CNPJ").Value) Then
                    .ItemElementName = ItemChoiceType4.CPF
                    .Item = GetStringValue(oRS.Fields.Item("U_CPF").Value)
                Else
                    .ItemElementName = ItemChoiceType4.CNPJ
                    .Item = GetStringValue(oRS.Fields.Item("U_CNPJ").Value)
                End If
                .IE = GetStringValue(oRS.Fields.Item("U_IE").Value)
                .xNome = GetStringValue(oRS.Fields.Item("U_xNome").Value, False)
                .fone = GetStringValue(oRS.Fields.Item("U_fone").Value, False)
                .ISUF = GetStringValue(oRS.Fields.Item("U_ISUF").Value)
                .email = GetStringContem(oRS.Fields.Item("U_email").Value)

                ' Must exist before the nested With block writes the address fields.
                .enderDest = New TEndereco
                With .enderDest
                    .xLgr = GetStringValue(oRS.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(oRS.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(oRS.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(oRS.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(oRS.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(oRS.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(oRS.Fields.Item("U_CEP").Value)
                    ConvertEnum(.UF, oRS.Fields.Item("U_UF").Value)
                    .cPais = GetStringValue(oRS.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(oRS.Fields.Item("U_xPais").Value, False)
                End With
            End With
        End If

    End Sub
#End Region

#End Region

#Region "Componentes do valor de presação do serviço"
    ''' <summary>
    ''' Turns each row of the `enviCTe.LoadComp.R` query into one price component and stores them as
    ''' an array on `infCte.vPrest.Comp`.
    ''' </summary>
    Private Sub LoadComp()
        Dim query = String.Format(QueryController.GetQuery("enviCTe.LoadComp.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim oRS As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
        oRS.DoQuery(query)

        ' Without rows, `Comp` is not touched, so any earlier value remains.
        If Not oRS.EoF Then
            Dim comps As New List(Of TCTeInfCteVPrestComp)

            ' Rows are appended in query order. For example, three rows give a three-element array
            ' whose order matches the query output.
            Do Until oRS.EoF
                Dim comp As New TCTeInfCteVPrestComp
                With comp
                    .xNome = GetStringValue(oRS.Fields.Item("U_xNome").Value, False)
                    ' The component value goes through GetNumericValue with a second argument of
                    ' 2.
                    .vComp = GetNumericValue(oRS.Fields.Item("U_vComp").Value, 2)
                End With

                comps.Add(comp)
                oRS.MoveNext()
            Loop
            ' `vPrest` is not created in this method; if it is Nothing here, this assignment
            ' throws a NullReferenceException.
            _TCTe.infCte.vPrest.Comp = comps.ToArray
        End If
    End Sub
#End Region

End Class
End Namespace
