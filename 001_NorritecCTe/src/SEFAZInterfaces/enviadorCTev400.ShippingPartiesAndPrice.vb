' Fills the rem, exped, receb and dest party blocks and the vPrest.Comp price components of the
' CT-e object held in _TCTe, reading each from a stored query keyed by name. Every loader formats
' its query template with _doc.DocEntry and _doc.DocObjectCodeEx, runs it on a recordset taken
' from _SBOCompany, and maps columns onto the layout types. The four party loaders share one
' pattern: read only the first row, choose CPF or CNPJ for the identifier choice element, then
' build a TEndereco address. Callers must have _doc, _SBOCompany and _TCTe.infCte set before any
' loader runs, and LoadComp also needs infCte.vPrest. With Option Strict Off, the Object returned
' by GetBusinessObject and the Object field values convert implicitly at run time.
Option Strict Off
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Layouts.CTe.V400
Imports System.Xml.Serialization

Namespace SEFAZInterfaces

    Partial Public Class enviadorCTev400


        ''' <summary>
        ''' Only LoadRem treats a missing row as an error, and only when _Remet is 1; with any other
        ''' _Remet value infCte.rem is simply left as it was.
        ''' </summary>
        Private Sub LoadRem()

            ' The template fetched under this key receives DocEntry as {0} and DocObjectCodeEx as
            ' {1}; a template with other placeholders would be formatted wrongly or throw a
            ' FormatException.
            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadRem.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim oRset As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)


            oRset.DoQuery(Sql)

            ' Only the current (first) row is read; any further rows the query returns are ignored
            ' because MoveNext is never called.
            If Not oRset.EoF Then

                ' Both the party object and its address are created fresh, replacing anything a
                ' previous call left, so calling this twice yields only the second result.
                Me._TCTe.infCte.[rem] = New TCTeInfCteRem
                Me._TCTe.infCte.[rem].enderReme = New TEndereco

                With Me._TCTe.infCte.[rem]


                    ' A CNPJ takes priority: only when U_CNPJ is null or empty does U_CPF fill
                    ' Item, and ItemElementName must match so the serializer writes the element
                    ' under the right tag.
                    If String.IsNullOrEmpty(CType(oRset.Fields.Item("U_CNPJ").Value, String)) Then
                        .ItemElementName = ItemChoiceType2.CPF
                        .Item = GetStringValue(oRset.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType2.CNPJ
                        .Item = GetStringValue(oRset.Fields.Item("U_CNPJ").Value, True)
                    End If

                    .IE = GetStringValue(oRset.Fields.Item("U_IE").Value, True)

                    .xNome = GetStringValue(oRset.Fields.Item("U_xNome").Value, False)

                    .xFant = GetStringValue(oRset.Fields.Item("U_xFant").Value, False)

                    .fone = GetStringValue(oRset.Fields.Item("U_fone").Value, True)
                    ' The email goes through GetStringContem rather than GetStringValue, unlike
                    ' the other text columns.
                    .email = GetStringContem(oRset.Fields.Item("U_email").Value, True)


                    With .enderReme

                        .xLgr = GetStringValue(oRset.Fields.Item("U_xLgr").Value, False)
                        .nro = GetStringValue(oRset.Fields.Item("U_nro").Value, False)
                        .xCpl = GetStringValue(oRset.Fields.Item("U_xCpl").Value, False)
                        .xBairro = GetStringValue(oRset.Fields.Item("U_xBairro").Value, False)
                        .cMun = GetStringValue(oRset.Fields.Item("U_cMun").Value, False)
                        .xMun = GetStringValue(oRset.Fields.Item("U_xMun").Value, False)
                        .CEP = GetStringValue(oRset.Fields.Item("U_CEP").Value, True)
                        ' The raw field value is passed straight to ConvertEnum here, with Nothing
                        ' and 2 as the remaining arguments, to set the UF enum on the address.
                        ConvertEnum(.UF, oRset.Fields.Item("U_UF").Value, Nothing, 2)
                        .cPais = GetStringValue(oRset.Fields.Item("U_cPais").Value, False)
                        .xPais = GetStringValue(oRset.Fields.Item("U_xPais").Value, False)

                    End With

                End With

            Else
                ' Raises the user-facing message when the document requires this party but the
                ' query found no row.
                If _Remet = 1 Then
                    Throw New Exception("Preencher aba Remetente")

                End If

            End If

        End Sub

        ''' <summary>
        ''' With no row, infCte.exped stays untouched and no error is raised.
        ''' </summary>
        Private Sub LoadExped()

            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadExped.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim oRset As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            oRset.DoQuery(Sql)

            ' Same field mapping as LoadRem, minus xFant, using ItemChoiceType3 for the identifier
            ' choice.
            If Not oRset.EoF Then

                Me._TCTe.infCte.exped = New TCTeInfCteExped

                With Me._TCTe.infCte.exped

                    If String.IsNullOrEmpty(CType(oRset.Fields.Item("U_CNPJ").Value, String)) Then
                        .ItemElementName = ItemChoiceType3.CPF
                        .Item = GetStringValue(oRset.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType3.CNPJ
                        .Item = GetStringValue(oRset.Fields.Item("U_CNPJ").Value, True)
                    End If

                    .IE = GetStringValue(oRset.Fields.Item("U_IE").Value, True)
                    .xNome = GetStringValue(oRset.Fields.Item("U_xNome").Value, False)
                    .fone = GetStringValue(oRset.Fields.Item("U_fone").Value, True)

                    .email = GetStringContem(oRset.Fields.Item("U_email").Value, True)

                    ' The address is created inside the outer With after the party fields, so it
                    ' must stay after the exped object is assigned above.
                    Me._TCTe.infCte.exped.enderExped = New TEndereco

                    With Me._TCTe.infCte.exped.enderExped

                        .xLgr = GetStringValue(oRset.Fields.Item("U_xLgr").Value, False)
                        .nro = GetStringValue(oRset.Fields.Item("U_nro").Value, False)
                        .xCpl = GetStringValue(oRset.Fields.Item("U_xCpl").Value, False)
                        .xBairro = GetStringValue(oRset.Fields.Item("U_xBairro").Value, False)
                        .cMun = GetStringValue(oRset.Fields.Item("U_cMun").Value, False)
                        .xMun = GetStringValue(oRset.Fields.Item("U_xMun").Value, False)
                        .CEP = GetStringValue(oRset.Fields.Item("U_CEP").Value, True)
                        ' Unlike the other loaders, UF is passed through GetStringValue before
                        ' ConvertEnum.
                        ConvertEnum(.UF, GetStringValue(oRset.Fields.Item("U_UF").Value, False), Nothing, 2)
                        .cPais = GetStringValue(oRset.Fields.Item("U_cPais").Value, False)
                        .xPais = GetStringValue(oRset.Fields.Item("U_xPais").Value, False)

                    End With

                End With


            End If

        End Sub

        ''' <summary>
        ''' With no row, infCte.receb is left unset and no error is raised.
        ''' </summary>
        Private Sub LoadReceb()

            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadReceb.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim oRset As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            oRset.DoQuery(Sql)

            If Not oRset.EoF Then

                Me._TCTe.infCte.receb = New TCTeInfCteReceb

                With Me._TCTe.infCte.receb

                    ' For example, a row with U_CNPJ empty and U_CPF filled sets ItemElementName
                    ' to CPF and Item to the U_CPF value.
                    If String.IsNullOrEmpty(CType(oRset.Fields.Item("U_CNPJ").Value, String)) Then

                        .ItemElementName = ItemChoiceType4.CPF
                        .Item = GetStringValue(oRset.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType4.CNPJ
                        .Item = GetStringValue(oRset.Fields.Item("U_CNPJ").Value, True)
                    End If


                    .IE = GetStringValue(oRset.Fields.Item("U_IE").Value, True)

                    .xNome = GetStringValue(oRset.Fields.Item("U_xNome").Value, False)

                    ' Here fone is read with False as the second argument, whereas LoadRem and
                    ' LoadExped pass True.
                    .fone = GetStringValue(oRset.Fields.Item("U_fone").Value, False)

                    .email = GetStringContem(oRset.Fields.Item("U_email").Value, True)
                    Me._TCTe.infCte.receb.enderReceb = New TEndereco

                    With Me._TCTe.infCte.receb.enderReceb

                        .xLgr = GetStringValue(oRset.Fields.Item("U_xLgr").Value, False)
                        .nro = GetStringValue(oRset.Fields.Item("U_nro").Value, False)
                        .xCpl = GetStringValue(oRset.Fields.Item("U_xCpl").Value, False)
                        .xBairro = GetStringValue(oRset.Fields.Item("U_xBairro").Value, False)
                        .cMun = GetStringValue(oRset.Fields.Item("U_cMun").Value, False)
                        .xMun = GetStringValue(oRset.Fields.Item("U_xMun").Value, False)
                        .CEP = GetStringValue(oRset.Fields.Item("U_CEP").Value, True)
                        ConvertEnum(.UF, oRset.Fields.Item("U_UF").Value, Nothing, 2)
                        .cPais = GetStringValue(oRset.Fields.Item("U_cPais").Value, False)
                        .xPais = GetStringValue(oRset.Fields.Item("U_xPais").Value, False)

                    End With


                End With

            End If

        End Sub

        ''' <summary>
        ''' With no row, infCte.dest is left unset and no error is raised.
        ''' </summary>
        Private Sub LoadDest()

            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadDest.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim oRset As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            oRset.DoQuery(Sql)

            If Not oRset.EoF Then

                Me._TCTe.infCte.dest = New TCTeInfCteDest

                With Me._TCTe.infCte.dest

                    If String.IsNullOrEmpty(CType(oRset.Fields.Item("U_CNPJ").Value, String)) Then
                        .ItemElementName = ItemChoiceType5.CPF
                        .Item = GetStringValue(oRset.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType5.CNPJ
                        .Item = GetStringValue(oRset.Fields.Item("U_CNPJ").Value, True)
                    End If

                    .IE = GetStringValue(oRset.Fields.Item("U_IE").Value, True)

                    .xNome = GetStringValue(oRset.Fields.Item("U_xNome").Value, False)

                    .fone = GetStringValue(oRset.Fields.Item("U_fone").Value, False)
                    ' ISUF is read only for dest; none of the other party loaders map it.
                    .ISUF = GetStringValue(oRset.Fields.Item("U_ISUF").Value, True)
                    .email = GetStringContem(oRset.Fields.Item("U_email").Value, True)
                    Me._TCTe.infCte.dest.enderDest = New TEndereco

                    With Me._TCTe.infCte.dest.enderDest

                        .xLgr = GetStringValue(oRset.Fields.Item("U_xLgr").Value, False)
                        .nro = GetStringValue(oRset.Fields.Item("U_nro").Value, False)
                        .xCpl = GetStringValue(oRset.Fields.Item("U_xCpl").Value, False)
                        .xBairro = GetStringValue(oRset.Fields.Item("U_xBairro").Value, False)
                        .cMun = GetStringValue(oRset.Fields.Item("U_cMun").Value, False)
                        .xMun = GetStringValue(oRset.Fields.Item("U_xMun").Value, False)
                        .CEP = GetStringValue(oRset.Fields.Item("U_CEP").Value, True)
                        ConvertEnum(.UF, oRset.Fields.Item("U_UF").Value, Nothing, 2)
                        .cPais = GetStringValue(oRset.Fields.Item("U_cPais").Value, False)
                        .xPais = GetStringValue(oRset.Fields.Item("U_xPais").Value, False)

                    End With

                End With

            End If

        End Sub

        ''' <summary>
        ''' Builds the price component list; unlike the party loaders it walks every row.
        ''' </summary>
        Private Sub LoadComp()

            Dim Sql As String = String.Format(QueryController.GetQuery("enviCTe.LoadComp.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim oRset As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            oRset.DoQuery(Sql)

            ' On an empty result vPrest.Comp keeps whatever it held before, rather than being set
            ' to an empty array.
            If Not oRset.EoF Then

                ' Collects into a list first because the row count is unknown until EoF, then
                ' converts to the array the layout type holds.
                Dim l As New List(Of TCTeInfCteVPrestComp)

                While Not oRset.EoF

                    Dim t As New TCTeInfCteVPrestComp

                    With t

                        .xNome = GetStringValue(oRset.Fields.Item("U_xNome").Value, False)
                        ' Two is passed to GetNumericValue for every vComp.
                        .vComp = GetNumericValue(oRset.Fields.Item("U_vComp").Value, 2, False)

                    End With

                    l.Add(t)

                    ' Without MoveNext the loop would never reach EoF and would add the same row
                    ' forever.
                    oRset.MoveNext()

                End While

                ' Array order follows query row order; for example, rows for two components with
                ' 100.00 and 25.50 give a two-element Comp array in that order.
                Me._TCTe.infCte.vPrest.Comp = l.ToArray()

            End If

        End Sub


    End Class

End Namespace
