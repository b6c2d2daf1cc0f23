Imports System.Xml.Serialization

Namespace Layouts.ProcCTe.v300

    ' The CT-e 3.00 batch (enviCTe) and the document groups that TCTe.vb and v300.Designer.vb do
    ' not hold, in the element order of the layout. The send code (enviadorCTev300) fills these
    ' classes; Nothing leaves an element out, and optional value-type elements have a ...Specified flag.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("enviCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TEnviCTe
        ''' <summary>
        ''' idLote is written as the first child of enviCTe, before the CT-e documents.
        ''' </summary>
        Public Property idLote As String
        ''' <summary>
        ''' Each TCTe becomes its own CTe element directly under enviCTe, with no wrapper, in array
        ''' order.
        ''' </summary>
        <XmlElement("CTe")>
        Public Property CTe As TCTe()
        ''' <summary>
        ''' versao is an attribute of enviCTe; when it is Nothing, the attribute is left out.
        ''' </summary>
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTe
        Public Property infCte As TCTeInfCte
        Public Property infCTeSupl As TCTeInfCTeSupl
        ''' <summary>
        ''' Signature is written in the xmldsig namespace instead of the CT-e one. It follows
        ''' infCTeSupl, which sits between infCte and Signature and is left out when Nothing.
        ''' </summary>
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature As enviCTeOS.SignatureType
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCTeSupl
        Public Property qrCodCTe As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCte
        ''' <summary>
        ''' Child groups are written in declaration order, while the versao and Id attributes go on
        ''' the infCte start tag.
        ''' </summary>
        Public Property ide As TCTeInfCteIde
        Public Property compl As TCTeInfCteCompl
        Public Property emit As TCTeInfCteEmit
        ''' <summary>
        ''' rem is a Visual Basic keyword, so the property is bracketed; the element is still named
        ''' rem.
        ''' </summary>
        Public Property [rem] As TCTeInfCteRem
        Public Property exped As TCTeInfCteExped
        Public Property receb As TCTeInfCteReceb
        Public Property dest As TCTeInfCteDest
        Public Property vPrest As TCTeInfCteVPrest
        Public Property imp As TCTeInfCteImp
        ''' <summary>One of infCTeNorm, infCteComp or infCteAnu; the object's type picks the element.</summary>
        <XmlElement("infCTeNorm", GetType(TCTeInfCteInfCTeNorm)),
         XmlElement("infCteComp", GetType(TCTeInfCteInfCteComp)),
         XmlElement("infCteAnu", GetType(TCTeInfCteInfCteAnu))>
        Public Property Item As Object
        ''' <summary>
        ''' One autXML element is written per entry, after the infCTeNorm, infCteComp or infCteAnu
        ''' group.
        ''' </summary>
        <XmlElement("autXML")>
        Public Property autXML As TCTeInfCteAutXML()
        <XmlAttribute()>
        Public Property versao As String
        ''' <summary>
        ''' DataType ID gives the attribute the schema type xs:ID; the value is the caller's text.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIde
        ''' <summary>
        ''' Every enum-typed field of ide except indGlobalizado is a value type without a Specified
        ''' flag, so it is always written. For example, mod gives "57", an unset procEmi gives "0"
        ''' and an unset UFIni gives "AC".
        ''' </summary>
        Public Property cUF As TCodUfIBGE
        ''' <summary>
        ''' Numeric codes such as cCT, nCT and cDV are strings, so leading zeros survive exactly as
        ''' the caller sets them.
        ''' </summary>
        Public Property cCT As String
        Public Property CFOP As String
        Public Property natOp As String
        Public Property [mod] As TModCT
        Public Property serie As String
        Public Property nCT As String
        ''' <summary>
        ''' dhEmi is plain text, so its date-time format is whatever the caller puts in.
        ''' </summary>
        Public Property dhEmi As String
        Public Property tpImp As TCTeInfCteIdeTpImp
        Public Property tpEmis As TCTeInfCteIdeTpEmis
        Public Property cDV As String
        Public Property tpAmb As TAmb
        Public Property tpCTe As TFinCTe
        Public Property procEmi As TProcEmi
        Public Property verProc As String
        Public Property indGlobalizado As TCTeInfCteIdeIndGlobalizado
        ''' <summary>
        ''' When indGlobalizadoSpecified is False, indGlobalizado is left out whatever its value;
        ''' when True, it is written as "1".
        ''' </summary>
        <XmlIgnore()>
        Public Property indGlobalizadoSpecified As Boolean
        Public Property cMunEnv As String
        Public Property xMunEnv As String
        Public Property UFEnv As TUF
        Public Property modal As TModTransp
        Public Property tpServ As TCTeInfCteIdeTpServ
        Public Property cMunIni As String
        Public Property xMunIni As String
        Public Property UFIni As TUF
        Public Property cMunFim As String
        Public Property xMunFim As String
        Public Property UFFim As TUF
        Public Property retira As TCTeInfCteIdeRetira
        Public Property xDetRetira As String
        Public Property indIEToma As TCTeInfCteIdeIndIEToma
        ''' <summary>toma3 or toma4, by the object's type.</summary>
        <XmlElement("toma3", GetType(TCTeInfCteIdeToma3)),
         XmlElement("toma4", GetType(TCTeInfCteIdeToma4))>
        Public Property Item As Object
        ''' <summary>
        ''' dhCont and xJust follow the toma3 or toma4 group and are left out when Nothing.
        ''' </summary>
        Public Property dhCont As String
        Public Property xJust As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIdeToma3
        Public Property toma As TCTeInfCteIdeToma3Toma
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIdeToma4
        Public Property toma As TCTeInfCteIdeToma4Toma
        ''' <summary>
        ''' ItemElementName names the element written for Item, so its enum must have members named
        ''' CNPJ and CPF for the serializer to match them.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType
        Public Property IE As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property fone As String
        ''' <summary>
        ''' enderToma uses the full address type, which has country fields. The issuer's address
        ''' type, TEndeEmi, has fone instead and no country.
        ''' </summary>
        Public Property enderToma As TEndereco
        Public Property email As String
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEndereco
        Public Property xLgr As String
        Public Property nro As String
        Public Property xCpl As String
        Public Property xBairro As String
        Public Property cMun As String
        Public Property xMun As String
        Public Property CEP As String
        ''' <summary>
        ''' The address UF is always written, even when unset, in which case it is AC.
        ''' </summary>
        Public Property UF As TUF
        Public Property cPais As String
        Public Property xPais As String
    End Class

    ''' <summary>
    ''' This follows the same order as TEndereco up to UF, then fone; it has no country elements.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEndeEmi
        Public Property xLgr As String
        Public Property nro As String
        Public Property xCpl As String
        Public Property xBairro As String
        Public Property cMun As String
        Public Property xMun As String
        Public Property CEP As String
        Public Property UF As TUF
        Public Property fone As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteCompl
        Public Property xCaracAd As String
        Public Property xCaracSer As String
        Public Property xEmi As String
        ''' <summary>
        ''' fluxo and Entrega are optional groups that are left out when Nothing.
        ''' </summary>
        Public Property fluxo As TCTeInfCteComplFluxo
        Public Property Entrega As TCTeInfCteComplEntrega
        Public Property origCalc As String
        Public Property destCalc As String
        Public Property xObs As String
        ''' <summary>
        ''' ObsCont and ObsFisco are flat lists: one element per entry, with no wrapper.
        ''' </summary>
        <XmlElement("ObsCont")>
        Public Property ObsCont As TCTeInfCteComplObsCont()
        <XmlElement("ObsFisco")>
        Public Property ObsFisco As TCTeInfCteComplObsFisco()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplFluxo
        Public Property xOrig As String
        ''' <summary>
        ''' Each pass entry is written between xOrig and xDest, in array order.
        ''' </summary>
        <XmlElement("pass")>
        Public Property pass As TCTeInfCteComplFluxoPass()
        Public Property xDest As String
        Public Property xRota As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplFluxoPass
        Public Property xPass As String
    End Class

    ''' <summary>Expected delivery: Item holds the date group, Item1 the time group.</summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntrega
        ''' <summary>
        ''' A delivery has only one date group: semData, comData or noPeriodo, picked by the
        ''' object's type. Nothing writes no date group.
        ''' </summary>
        <XmlElement("comData", GetType(TCTeInfCteComplEntregaComData)),
         XmlElement("noPeriodo", GetType(TCTeInfCteComplEntregaNoPeriodo)),
         XmlElement("semData", GetType(TCTeInfCteComplEntregaSemData))>
        Public Property Item As Object
        ''' <summary>
        ''' The time group follows the date group and is chosen the same way, among semHora, comHora
        ''' and noInter.
        ''' </summary>
        <XmlElement("comHora", GetType(TCTeInfCteComplEntregaComHora)),
         XmlElement("noInter", GetType(TCTeInfCteComplEntregaNoInter)),
         XmlElement("semHora", GetType(TCTeInfCteComplEntregaSemHora))>
        Public Property Item1 As Object
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaSemData
        ''' <summary>
        ''' tpPer here has a single code, "0", which is always written.
        ''' </summary>
        Public Property tpPer As TCTeInfCteComplEntregaSemDataTpPer
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaComData
        Public Property tpPer As TCTeInfCteComplEntregaComDataTpPer
        Public Property dProg As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaNoPeriodo
        ''' <summary>
        ''' noPeriodo always writes tpPer "4", followed by the start and end dates as given.
        ''' </summary>
        Public Property tpPer As TCTeInfCteComplEntregaNoPeriodoTpPer
        Public Property dIni As String
        Public Property dFim As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaSemHora
        ''' <summary>
        ''' tpHor here has a single code, "0", which is always written.
        ''' </summary>
        Public Property tpHor As TCTeInfCteComplEntregaSemHoraTpHor
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaComHora
        Public Property tpHor As TCTeInfCteComplEntregaComHoraTpHor
        Public Property hProg As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaNoInter
        ''' <summary>
        ''' noInter always writes tpHor "4", followed by hIni and hFim as given.
        ''' </summary>
        Public Property tpHor As TCTeInfCteComplEntregaNoInterTpHor
        Public Property hIni As String
        Public Property hFim As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplObsCont
        ''' <summary>
        ''' xCampo is an attribute and xTexto a child element, so each entry is written as ObsCont
        ''' with xCampo on its start tag and one xTexto inside.
        ''' </summary>
        <XmlAttribute()>
        Public Property xCampo As String
        Public Property xTexto As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplObsFisco
        <XmlAttribute()>
        Public Property xCampo As String
        Public Property xTexto As String
    End Class

    ''' <summary>
    ''' All amounts and rates of this group are strings and are written exactly as set.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteImpICMSUFFim
        Public Property vBCUFFim As String
        Public Property pFCPUFFim As String
        Public Property pICMSUFFim As String
        Public Property pICMSInter As String
        Public Property vFCPUFFim As String
        Public Property vICMSUFFim As String
        Public Property vICMSUFIni As String
    End Class

    ''' <summary>ICMS of the service: one of the seven groups, by the object's type.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImp
        ''' <summary>
        ''' Example: Item = New TImpICMS00 With {.vBC = "100.00"} writes an ICMS00 element holding
        ''' CST 00 and vBC. Nothing writes no ICMS group, and an object of any other type makes the
        ''' serializer throw.
        ''' </summary>
        <XmlElement("ICMS00", GetType(TImpICMS00)),
         XmlElement("ICMS20", GetType(TImpICMS20)),
         XmlElement("ICMS45", GetType(TImpICMS45)),
         XmlElement("ICMS60", GetType(TImpICMS60)),
         XmlElement("ICMS90", GetType(TImpICMS90)),
         XmlElement("ICMSOutraUF", GetType(TImpICMSOutraUF)),
         XmlElement("ICMSSN", GetType(TImpICMSSN))>
        Public Property Item As Object
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMS00
        ''' <summary>
        ''' CST always writes "00" because its type has a single member; only the string amounts
        ''' depend on the caller.
        ''' </summary>
        Public Property CST As TImpICMS00CST
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMS20
        ''' <summary>
        ''' In this group, pRedBC comes before vBC.
        ''' </summary>
        Public Property CST As TImpICMS20CST
        Public Property pRedBC As String
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMS45
        Public Property CST As TImpICMS45CST
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMS60
        Public Property CST As TImpICMS60CST
        Public Property vBCSTRet As String
        Public Property vICMSSTRet As String
        Public Property pICMSSTRet As String
        Public Property vCred As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMS90
        Public Property CST As TImpICMS90CST
        Public Property pRedBC As String
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
        Public Property vCred As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMSOutraUF
        ''' <summary>
        ''' The amounts of this group carry the OutraUF suffix in their element names, unlike the
        ''' vBC and pICMS of ICMS90.
        ''' </summary>
        Public Property CST As TImpICMSOutraUFCST
        Public Property pRedBCOutraUF As String
        Public Property vBCOutraUF As String
        Public Property pICMSOutraUF As String
        Public Property vICMSOutraUF As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpICMSSN
        ''' <summary>
        ''' Both fields have one-code lists, so ICMSSN always writes CST "90" and indSN "1".
        ''' </summary>
        Public Property CST As TImpICMSSNCST
        Public Property indSN As TImpICMSSNIndSN
    End Class

End Namespace
