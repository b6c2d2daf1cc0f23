' Builds parts of a CT-e v3.00 document held in _TCTe from SAP Business One data: the payer of
' type 4 with its address, the complement block with delivery forecast, route, passage points and
' observation lists, and the issuer block. Each database-backed method formats a named query from
' GetQuery with _doc.DocEntry and _doc.DocObjectCodeEx as its two arguments, runs it on a
' Recordset from _SBOCompany, and copies named U_ columns into layout objects. LoadToma4 and
' LoadCompl call the address, delivery, passage and observation loaders, while LoadEmi reads only
' _Config.Issuer. _TCTe.infCte, and its ide for LoadToma4, must already exist before these methods
' run.
#Region " Imports "

Imports Norritec.CTe.Models
Imports Norritec.CTe.FuncoesGlobais
Imports Norritec.CTe.enums
Imports B1.Forms

Imports System.Xml.Serialization
Imports Norritec.CTe.Controllers.QueryController
Imports Norritec.CTe.Utils.NumbersToWords
Imports Norritec.CTe.Layouts.ProcCTe.v300
Imports Norritec.CTe.Tables
Imports Norritec.CTe.Forms.FormsCTe

Imports Norritec.CTe.Exceptions
Imports Norritec.CTe.Models.CTeSTDModel.Request
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.cFunctions
Imports Norritec.CTe.Interfaces.SEFAZ.CTe

#End Region

Namespace SEFAZInterfaces

    Partial Public Class enviadorCTev300

#Region " Fields "

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Reads only the first row of its query; when the query returns nothing,
        ''' _TCTe.infCte.ide.Item keeps whatever value it had before.
        ''' </summary>
        Private Sub LoadToma4()
            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadToma4.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then
                Dim Toma4 As New Layouts.ProcCTe.v300.TCTeInfCteIdeToma4
                With Toma4
                    .toma = Layouts.ProcCTe.v300.TCTeInfCteIdeToma4Toma.Item4
                    ' A null or empty CNPJ switches the payer to CPF; ItemElementName tells the
                    ' XML serializer which choice element the single Item value is written as, so
                    ' the two must always be set together.
                    If String.IsNullOrEmpty(oRec.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = Layouts.ProcCTe.v300.ItemChoiceType.CPF
                        .Item = GetStringValue(oRec.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = Layouts.ProcCTe.v300.ItemChoiceType.CNPJ
                        .Item = GetStringValue(oRec.Fields.Item("U_CNPJ").Value, True)
                    End If
                    .IE = GetStringValue(oRec.Fields.Item("U_IE").Value, True)
                    .xNome = GetStringValue(oRec.Fields.Item("U_xNome").Value, False)
                    .xFant = GetStringValue(oRec.Fields.Item("U_xFant").Value, False)
                    .fone = GetStringValue(oRec.Fields.Item("U_fone").Value, True)
                    .email = GetStringContem(oRec.Fields.Item("U_email").Value, True)
                End With

                'Endereço Tomador
                LoadAddressToma(Toma4)

                _TCTe.infCte.ide.Item = Toma4
            End If
        End Sub

        ''' <summary>
        ''' Fills enderToma from the first row of its own query; with no row, enderToma is left
        ''' unassigned.
        ''' </summary>
        Private Sub LoadAddressToma(ByRef toma4 As Layouts.ProcCTe.v300.TCTeInfCteIdeToma4)
            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadAddressToma.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then
                toma4.enderToma = New Layouts.ProcCTe.v300.TEndereco
                With toma4.enderToma
                    .xLgr = GetStringValue(oRec.Fields.Item("U_xLgr").Value, False)
                    .nro = GetStringValue(oRec.Fields.Item("U_nro").Value, False)
                    .xCpl = GetStringValue(oRec.Fields.Item("U_xCpl").Value, False)
                    .xBairro = GetStringValue(oRec.Fields.Item("U_xBairro").Value, False)
                    .cMun = GetStringValue(oRec.Fields.Item("U_cMun").Value, False)
                    .xMun = GetStringValue(oRec.Fields.Item("U_xMun").Value, False)
                    .CEP = GetStringValue(oRec.Fields.Item("U_CEP").Value, True)

                    ' ConvertEnum sets the UF enum from the text state value.
                    ConvertEnum(.UF, GetStringValue(oRec.Fields.Item("U_UF").Value, False), Nothing, 2)

                    .cPais = GetStringValue(oRec.Fields.Item("U_cPais").Value, False)
                    .xPais = GetStringValue(oRec.Fields.Item("U_xPais").Value, False)
                End With
            End If
        End Sub

        ''' <summary>
        ''' The complement object is always created and attached to _TCTe, even when its own query
        ''' returns no row; the text fields are then simply left unset.
        ''' </summary>
        Private Sub LoadCompl()
            Dim compl As New Layouts.ProcCTe.v300.TCTeInfCteCompl

            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadCompl.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            ' Only the first row is used for the scalar text fields.
            If Not oRec.EoF Then
                With compl
                    .xCaracAd = GetStringValue(oRec.Fields.Item("U_xCaracAd").Value, False)
                    .xCaracSer = GetStringValue(oRec.Fields.Item("U_xCaracSer").Value, False)
                    .xEmi = GetStringValue(oRec.Fields.Item("U_xEmi").Value, False)
                    .origCalc = GetStringValue(oRec.Fields.Item("U_origCalc").Value, False)
                    .destCalc = GetStringValue(oRec.Fields.Item("U_destCalc").Value, False)
                    .xObs = GetStringValue(oRec.Fields.Item("U_xObs").Value, False)
                End With
            End If

            'Previsão de Entrega
            LoadPrevEntrega(compl)

            'ObsCont
            LoadObsCont(compl)

            'ObsFisco
            LoadObsFisco(compl)

            _TCTe.infCte.compl = compl
        End Sub

        ''' <summary>
        ''' Entrega is always created here, so every complement carries a delivery block; each of
        ''' its two slots falls back to a "without" variant at the end when nothing else fills it.
        ''' </summary>
        Private Sub LoadPrevEntrega(ByRef compl As Layouts.ProcCTe.v300.TCTeInfCteCompl)
            compl.Entrega = New Layouts.ProcCTe.v300.TCTeInfCteComplEntrega

            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadPrevEntrega.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then

                'Fluxo
                compl.fluxo = New Layouts.ProcCTe.v300.TCTeInfCteComplFluxo
                ' Route texts come from the same row as the delivery forecast, so LoadPass and the
                ' route run only when that query returns a row.
                With compl.fluxo
                    .xOrig = GetStringValue(oRec.Fields.Item("U_xOrig").Value, False)
                    .xDest = GetStringValue(oRec.Fields.Item("U_xDest").Value, False)
                    .xRota = GetStringValue(oRec.Fields.Item("U_xRota").Value, False)
                    ' The route is dropped when origin, destination and route texts are all null
                    ' or empty; LoadPass runs after this check so that passage points can recreate
                    ' it.
                    If String.IsNullOrEmpty(.xOrig) And String.IsNullOrEmpty(.xDest) And String.IsNullOrEmpty(.xRota) Then
                        compl.fluxo = Nothing
                    End If
                End With

                'pass
                LoadPass(compl)

                'Prev
                If oRec.Fields.Item("U_tpPer").Value = "1" Or oRec.Fields.Item("U_tpPer").Value = "2" Or oRec.Fields.Item("U_tpPer").Value = "3" Then
                    ' Codes "1", "2" and "3" use a single scheduled date from U_d1; code "4" uses
                    ' a period from U_d1 to U_d2; any other code, or no row at all, falls through
                    ' to the no-date variant below.
                    Dim itemComData As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaComData

                    ' ConvertEnum turns the code text into the tpPer enum value.
                    ConvertEnum(itemComData.tpPer, oRec.Fields.Item("U_tpPer").Value, Nothing, 1)

                    itemComData.dProg = GetDateValue(oRec.Fields.Item("U_d1").Value)
                    compl.Entrega.Item = itemComData
                ElseIf oRec.Fields.Item("U_tpPer").Value = "4" Then
                    ' Code "4" is set directly to the period enum member rather than converted.
                    Dim itemNoPeriodo As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaNoPeriodo
                    itemNoPeriodo.tpPer = Layouts.ProcCTe.v300.TCTeInfCteComplEntregaNoPeriodoTpPer.Item4
                    itemNoPeriodo.dIni = GetDateValue(oRec.Fields.Item("U_d1").Value)
                    itemNoPeriodo.dFim = GetDateValue(oRec.Fields.Item("U_d2").Value)
                    compl.Entrega.Item = itemNoPeriodo
                End If

                'horário
                If oRec.Fields.Item("U_tpHor").Value = "1" Or oRec.Fields.Item("U_tpHor").Value = "2" Or oRec.Fields.Item("U_tpHor").Value = "3" Then
                    ' Hour codes follow the same split as dates: "1", "2" and "3" give one time
                    ' from U_h1, "4" a time interval from U_h1 to U_h2.
                    Dim itemComHora As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaComHora
                    ConvertEnum(itemComHora.tpHor, oRec.Fields.Item("U_tpHor").Value, Nothing, 1)
                    Dim hora As String
                    ' The stored hour is padded to four digits and split into hours and minutes:
                    ' 930 becomes "0930" and then "09:30:00"; with more than four characters only
                    ' the first four are used, so "12345" gives "12:34:00".
                    hora = oRec.Fields.Item("U_h1").Value.ToString.PadLeft(4, "0")
                    hora = String.Format("{0}:{1}:00", Mid(hora, 1, 2), Mid(hora, 3, 2))
                    itemComHora.hProg = hora
                    compl.Entrega.Item1 = itemComHora
                ElseIf oRec.Fields.Item("U_tpHor").Value = "4" Then
                    ' The interval's start and end times are formatted the same way as the single
                    ' time above.
                    Dim itemNoInter As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaNoInter
                    itemNoInter.tpHor = Layouts.ProcCTe.v300.TCTeInfCteComplEntregaNoInterTpHor.Item4
                    Dim horario As String
                    horario = oRec.Fields.Item("U_h1").Value.ToString.PadLeft(4, "0")
                    horario = String.Format("{0}:{1}:00", Mid(horario, 1, 2), Mid(horario, 3, 2))
                    itemNoInter.hIni = horario
                    Dim horario1 As String
                    horario1 = oRec.Fields.Item("U_h2").Value.ToString.PadLeft(4, "0")
                    horario1 = String.Format("{0}:{1}:00", Mid(horario1, 1, 2), Mid(horario1, 3, 2))
                    itemNoInter.hFim = horario1
                    compl.Entrega.Item1 = itemNoInter
                End If

            End If

            ' Not binds to the whole IsNot test, so this reads as "Item Is Nothing": the no-date
            ' variant is set whenever no date case was chosen.
            If Not compl.Entrega.Item IsNot Nothing Then
                Dim itemSemData As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaSemData
                itemSemData.tpPer = Layouts.ProcCTe.v300.TCTeInfCteComplEntregaSemDataTpPer.Item0
                compl.Entrega.Item = itemSemData
            End If

            ' Same rule for the time slot: with no time case chosen, the no-time variant is set.
            If Not compl.Entrega.Item1 IsNot Nothing Then
                Dim itemSemHora As New Layouts.ProcCTe.v300.TCTeInfCteComplEntregaSemHora
                itemSemHora.tpHor = Layouts.ProcCTe.v300.TCTeInfCteComplEntregaSemHoraTpHor.Item0
                compl.Entrega.Item1 = itemSemHora
            End If
        End Sub

        ''' <summary>
        ''' Builds one passage entry per returned row, in the order the query returns them.
        ''' </summary>
        Private Sub LoadPass(ByRef compl As Layouts.ProcCTe.v300.TCTeInfCteCompl)
            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadPass.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then
                ' Recreates the route object when LoadPrevEntrega discarded it, so any passage
                ' points are never lost.
                If compl.fluxo Is Nothing Then compl.fluxo = New Layouts.ProcCTe.v300.TCTeInfCteComplFluxo

                'pass
                Dim passList As New List(Of Layouts.ProcCTe.v300.TCTeInfCteComplFluxoPass)
                Do While Not oRec.EoF
                    Dim pass As New Layouts.ProcCTe.v300.TCTeInfCteComplFluxoPass
                    With pass
                        .xPass = GetStringValue(oRec.Fields.Item("U_xPass").Value, False)
                    End With
                    passList.Add(pass)
                    oRec.MoveNext()
                Loop
                ' Replaces any earlier pass array; with no rows the route keeps its previous
                ' passages, if any.
                compl.fluxo.pass = passList.ToArray
            End If


        End Sub

        ''' <summary>
        ''' Collects every returned row as a field/text pair; with no rows, ObsCont is not assigned
        ''' at all rather than set to an empty array.
        ''' </summary>
        Private Sub LoadObsCont(ByRef compl As Layouts.ProcCTe.v300.TCTeInfCteCompl)
            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadObsCont.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then
                Dim ObsContList As New List(Of Layouts.ProcCTe.v300.TCTeInfCteComplObsCont)
                Do While Not oRec.EoF
                    Dim ObsCont As New Layouts.ProcCTe.v300.TCTeInfCteComplObsCont
                    With ObsCont
                        .xCampo = GetStringValue(oRec.Fields.Item("U_xCampo").Value, False)
                        .xTexto = GetStringValue(oRec.Fields.Item("U_xTexto").Value, False)
                    End With
                    ObsContList.Add(ObsCont)
                    oRec.MoveNext()
                Loop
                compl.ObsCont = ObsContList.ToArray
            End If
        End Sub

        ''' <summary>
        ''' Same shape as LoadObsCont, reading the same U_xCampo and U_xTexto columns from its own
        ''' query; with no rows, ObsFisco stays unassigned.
        ''' </summary>
        Private Sub LoadObsFisco(ByRef compl As Layouts.ProcCTe.v300.TCTeInfCteCompl)
            Dim SQL As String
            SQL = String.Format(GetQuery("enviCTe.LoadObsFisco.R"),
                                _doc.DocEntry,
                                _doc.DocObjectCodeEx)

            Dim oRec As SAPbobsCOM.Recordset
            oRec = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRec.DoQuery(SQL)

            If Not oRec.EoF Then
                Dim ObsfiscoList As New List(Of Layouts.ProcCTe.v300.TCTeInfCteComplObsFisco)
                Do While Not oRec.EoF
                    Dim Obsfisco As New Layouts.ProcCTe.v300.TCTeInfCteComplObsFisco
                    With Obsfisco
                        .xCampo = GetStringValue(oRec.Fields.Item("U_xCampo").Value, False)
                        .xTexto = GetStringValue(oRec.Fields.Item("U_xTexto").Value, False)
                    End With
                    ObsfiscoList.Add(Obsfisco)
                    oRec.MoveNext()
                Loop
                compl.ObsFisco = ObsfiscoList.ToArray
            End If
        End Sub

        ''' <summary>
        ''' Fills the issuer block entirely from _Config.Issuer without any query, replacing any
        ''' existing emit object each time it runs.
        ''' </summary>
        Private Sub LoadEmi()
            _TCTe.infCte.emit = New Layouts.ProcCTe.v300.TCTeInfCteEmit
            With _TCTe.infCte.emit
                .CNPJ = GetStringValue(_Config.Issuer.CNPJ, True)
                .IE = GetStringValue(_Config.Issuer.IE, True)
                .IEST = GetStringValue(_Config.Issuer.IEST, True)
                .xNome = GetStringValue(_Config.Issuer.RS, False)
            End With

            _TCTe.infCte.emit.enderEmit = New Layouts.ProcCTe.v300.TEndeEmi
            With _TCTe.infCte.emit.enderEmit
                .xLgr = GetStringValue(_Config.Issuer.Street, False)
                .nro = GetStringValue(_Config.Issuer.Number, False)
                .xCpl = GetStringValue(_Config.Issuer.AddressComplement, False)
                .xBairro = GetStringValue(_Config.Issuer.Neighborhood, False)
                ' The county code and name both come from the issuer's IBGECounty object, which
                ' must be present.
                .cMun = GetStringValue(_Config.Issuer.IBGECounty.CountyCode, True)
                .xMun = GetStringValue(_Config.Issuer.IBGECounty.CountyName, False)
                .CEP = GetStringValue(_Config.Issuer.CEP, True)

                ' ConvertEnum maps the issuer's state text to the UF enum value.
                ConvertEnum(.UF, _Config.Issuer.StateSAP, Nothing, 2)

                .fone = GetStringValue(_Config.Issuer.Phone, True)
            End With
        End Sub

#End Region

    End Class

End Namespace
