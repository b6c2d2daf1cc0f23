Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts.CTe.V400

    ' The CT-e 4.00 document (root CTe) and its groups, in the element order of the layout.
    ' Optional value-type elements have a matching ...Specified flag; Nothing leaves an element out.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("CTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TCTe
        ''' <summary>
        ''' The root CTe element holds infCte and, after it, the optional infCTeSupl; both are
        ''' written in this order.
        ''' </summary>
        Public Property infCte As TCTeInfCte
        ''' <summary>
        ''' Nothing leaves infCTeSupl out; it holds only the QR code text.
        ''' </summary>
        Public Property infCTeSupl As TCTeInfCTeSupl
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCTeSupl
        Public Property qrCodCTe As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCte
        ''' <summary>
        ''' The groups are written in declaration order, ide first; moving a property moves its
        ''' element.
        ''' </summary>
        Public Property ide As TCTeInfCteIde
        Public Property compl As TCTeInfCteCompl
        Public Property emit As TCTeInfCteEmit
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Rem; the element name stays rem.
        ''' </summary>
        Public Property [rem] As TCTeInfCteRem
        Public Property exped As TCTeInfCteExped
        Public Property receb As TCTeInfCteReceb
        Public Property dest As TCTeInfCteDest
        Public Property vPrest As TCTeInfCteVPrest
        ''' <summary>
        ''' imp is followed by the Items choice, so the infCTeNorm or infCteComp elements come after
        ''' it in the XML.
        ''' </summary>
        Public Property imp As TCTeInfCteImp
        ''' <summary>One infCTeNorm, or up to ten infCteComp.</summary>
        <XmlElement("infCTeNorm", GetType(TCTeInfCteInfCTeNorm)),
         XmlElement("infCteComp", GetType(TCTeInfCteInfCteComp))>
        Public Property Items As Object()
        ''' <summary>
        ''' autXML repeats with no wrapper; Nothing or an empty array writes none.
        ''' </summary>
        <XmlElement("autXML")>
        Public Property autXML As TCTeInfCteAutXML()
        ''' <summary>
        ''' infSolicNFF and infPAA are optional groups; Nothing omits each.
        ''' </summary>
        Public Property infSolicNFF As TCTeInfCteInfSolicNFF
        Public Property infPAA As TCTeInfCteInfPAA
        ''' <summary>
        ''' versao is an attribute of infCte, written as the String is given.
        ''' </summary>
        <XmlAttribute()>
        Public Property versao As String
        ''' <summary>
        ''' Id is also an attribute of infCte, typed as an XML ID.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIde
        ''' <summary>
        ''' An enum property with no Specified flag, so cUF is always written; left unset it is the
        ''' enum's first member.
        ''' </summary>
        Public Property cUF As TCodUfIBGE
        ''' <summary>
        ''' cCT, CFOP, natOp and the other String fields are written as given, and are left out when
        ''' Nothing.
        ''' </summary>
        Public Property cCT As String
        Public Property CFOP As String
        Public Property natOp As String
        ''' <summary>
        ''' Always written; if never set it is Item57, which serializes as 57.
        ''' </summary>
        Public Property [mod] As TModCT
        Public Property serie As String
        Public Property nCT As String
        Public Property dhEmi As String
        Public Property tpImp As TCTeInfCteIdeTpImp
        Public Property tpEmis As TCTeInfCteIdeTpEmis
        Public Property cDV As String
        ''' <summary>
        ''' tpAmb uses TAmb, not TCTeInfCteIdeTpAmb, so this field and that enum are separate types.
        ''' </summary>
        Public Property tpAmb As TAmb
        Public Property tpCTe As TFinCTe
        Public Property procEmi As TProcEmi
        Public Property verProc As String
        ''' <summary>
        ''' Written only when indGlobalizadoSpecified is True; its single member makes the flag the
        ''' only choice.
        ''' </summary>
        Public Property indGlobalizado As TCTeInfCteIdeIndGlobalizado
        ''' <summary>
        ''' Not serialized itself; the serializer sets it True on reading when indGlobalizado is
        ''' present.
        ''' </summary>
        <XmlIgnore()>
        Public Property indGlobalizadoSpecified As Boolean
        Public Property cMunEnv As String
        Public Property xMunEnv As String
        ''' <summary>
        ''' UFEnv, UFIni and UFFim are always written; each defaults to AC when unset.
        ''' </summary>
        Public Property UFEnv As TUF
        ''' <summary>
        ''' modal is always written, as an enum with no Specified flag.
        ''' </summary>
        Public Property modal As TModTransp
        Public Property tpServ As TCTeInfCteIdeTpServ
        Public Property cMunIni As String
        Public Property xMunIni As String
        Public Property UFIni As TUF
        Public Property cMunFim As String
        Public Property xMunFim As String
        Public Property UFFim As TUF
        ''' <summary>
        ''' retira is always written; xDetRetira after it is optional text.
        ''' </summary>
        Public Property retira As TCTeInfCteIdeRetira
        Public Property xDetRetira As String
        ''' <summary>
        ''' indIEToma is always written; the toma3 or toma4 choice follows it.
        ''' </summary>
        Public Property indIEToma As TCTeInfCteIdeIndIEToma
        ''' <summary>toma3 or toma4, chosen by the run-time type.</summary>
        <XmlElement("toma3", GetType(TCTeInfCteIdeToma3)),
         XmlElement("toma4", GetType(TCTeInfCteIdeToma4))>
        Public Property Item As Object
        ''' <summary>
        ''' dhCont and xJust are optional text, written only when not Nothing.
        ''' </summary>
        Public Property dhCont As String
        Public Property xJust As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIdeToma3
        ''' <summary>
        ''' toma3 carries only the toma code; the party data lives in the groups of that role.
        ''' </summary>
        Public Property toma As TCTeInfCteIdeToma3Toma
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteIdeToma4
        ''' <summary>
        ''' A single-member enum, so toma inside toma4 always serializes as 4.
        ''' </summary>
        Public Property toma As TCTeInfCteIdeToma4Toma
        ''' <summary>
        ''' CNPJ or CPF is chosen by ItemElementName, not by the type of Item, as in the other party
        ''' groups.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        ''' <summary>
        ''' Each party class has its own choice enum type, so these selectors are not
        ''' interchangeable.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType
        Public Property IE As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property fone As String
        ''' <summary>
        ''' enderToma uses the shared TEndereco layout.
        ''' </summary>
        Public Property enderToma As TEndereco
        Public Property email As String
    End Class

    ''' <summary>
    ''' Named type shared by toma4, rem, exped, receb and dest; a change here changes every one of
    ''' those addresses.
    ''' </summary>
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
        ''' UF is always written; unset it is AC.
        ''' </summary>
        Public Property UF As TUF
        ''' <summary>
        ''' cPais and xPais are optional text, omitted when Nothing.
        ''' </summary>
        Public Property cPais As String
        Public Property xPais As String
    End Class

    ''' <summary>
    ''' Address used for emit: no cPais or xPais, and it carries fone, which TEndereco does not.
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
        ''' fluxo and Entrega are optional groups; Nothing leaves each out.
        ''' </summary>
        Public Property fluxo As TCTeInfCteComplFluxo
        Public Property Entrega As TCTeInfCteComplEntrega
        Public Property origCalc As String
        Public Property destCalc As String
        Public Property xObs As String
        ''' <summary>
        ''' ObsCont and ObsFisco repeat as sibling elements with no wrapper.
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
        ''' One pass element per waypoint, written between xOrig and xDest.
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

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntrega
        ''' <summary>The date part: semData, comData or noPeriodo.</summary>
        <XmlElement("comData", GetType(TCTeInfCteComplEntregaComData)),
         XmlElement("noPeriodo", GetType(TCTeInfCteComplEntregaNoPeriodo)),
         XmlElement("semData", GetType(TCTeInfCteComplEntregaSemData))>
        Public Property Item As Object
        ''' <summary>The time part: semHora, comHora or noInter.</summary>
        <XmlElement("comHora", GetType(TCTeInfCteComplEntregaComHora)),
         XmlElement("noInter", GetType(TCTeInfCteComplEntregaNoInter)),
         XmlElement("semHora", GetType(TCTeInfCteComplEntregaSemHora))>
        Public Property Item1 As Object
    End Class

    ''' <summary>
    ''' The date part of Entrega; which of semData, comData or noPeriodo is written follows the
    ''' run-time type of Entrega.Item.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaSemData
        ''' <summary>
        ''' With one member, tpPer here is always 0.
        ''' </summary>
        Public Property tpPer As TCTeInfCteComplEntregaSemDataTpPer
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaComData
        ''' <summary>
        ''' Unlike semData and noPeriodo, comData's tpPer enum is not fixed to one code in this
        ''' class.
        ''' </summary>
        Public Property tpPer As TCTeInfCteComplEntregaComDataTpPer
        Public Property dProg As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaNoPeriodo
        ''' <summary>
        ''' tpPer here is always 4; dIni and dFim are text.
        ''' </summary>
        Public Property tpPer As TCTeInfCteComplEntregaNoPeriodoTpPer
        Public Property dIni As String
        Public Property dFim As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaSemHora
        ''' <summary>
        ''' The time part, picked through Entrega.Item1; semHora always writes tpHor 0.
        ''' </summary>
        Public Property tpHor As TCTeInfCteComplEntregaSemHoraTpHor
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaComHora
        ''' <summary>
        ''' comHora's tpHor comes with hProg, the time as text.
        ''' </summary>
        Public Property tpHor As TCTeInfCteComplEntregaComHoraTpHor
        Public Property hProg As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplEntregaNoInter
        ''' <summary>
        ''' noInter always writes tpHor 4, with hIni and hFim as text.
        ''' </summary>
        Public Property tpHor As TCTeInfCteComplEntregaNoInterTpHor
        Public Property hIni As String
        Public Property hFim As String
    End Class

    ''' <summary>xCampo is an attribute, xTexto an element.</summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplObsCont
        ''' <summary>
        ''' xTexto is the child element, and xCampo, below, is written as an attribute on ObsCont
        ''' itself.
        ''' </summary>
        Public Property xTexto As String
        <XmlAttribute()>
        Public Property xCampo As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteComplObsFisco
        Public Property xTexto As String
        ''' <summary>
        ''' Same shape as ObsCont: an attribute xCampo and an element xTexto.
        ''' </summary>
        <XmlAttribute()>
        Public Property xCampo As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteEmit
        ''' <summary>
        ''' The emitter's CNPJ or CPF, named through ItemElementName.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        ''' <summary>
        ''' ItemChoiceType1 is this class's own selector; setting Item alone does not choose the
        ''' element name.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType1
        Public Property IE As String
        ''' <summary>
        ''' IEST is optional text, omitted when Nothing.
        ''' </summary>
        Public Property IEST As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property enderEmit As TEndeEmi
        ''' <summary>
        ''' CRT is always written, as an enum with no Specified flag.
        ''' </summary>
        Public Property CRT As TCRT
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteRem
        ''' <summary>
        ''' The sender's CNPJ or CPF, selected by ItemElementName of type ItemChoiceType2.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType2
        Public Property IE As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property fone As String
        ''' <summary>
        ''' enderReme uses TEndereco, followed by email.
        ''' </summary>
        Public Property enderReme As TEndereco
        Public Property email As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteExped
        ''' <summary>
        ''' The shipper's CNPJ or CPF, selected by ItemElementName of type ItemChoiceType3.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType3
        Public Property IE As String
        Public Property xNome As String
        Public Property fone As String
        Public Property enderExped As TEndereco
        Public Property email As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteReceb
        ''' <summary>
        ''' The receiver's CNPJ or CPF, selected by ItemElementName of type ItemChoiceType4.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType4
        Public Property IE As String
        Public Property xNome As String
        Public Property fone As String
        Public Property enderReceb As TEndereco
        Public Property email As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteDest
        ''' <summary>
        ''' The recipient's CNPJ or CPF, selected by ItemElementName of type ItemChoiceType5.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType5
        Public Property IE As String
        Public Property xNome As String
        Public Property fone As String
        ''' <summary>
        ''' ISUF exists only in dest among the party groups; Nothing omits it.
        ''' </summary>
        Public Property ISUF As String
        Public Property enderDest As TEndereco
        Public Property email As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteVPrest
        ''' <summary>
        ''' vTPrest and vRec are separate Strings; nothing here checks them against the Comp values.
        ''' </summary>
        Public Property vTPrest As String
        Public Property vRec As String
        ''' <summary>
        ''' One Comp element per component, with no wrapper.
        ''' </summary>
        <XmlElement("Comp")>
        Public Property Comp As TCTeInfCteVPrestComp()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteVPrestComp
        Public Property xNome As String
        Public Property vComp As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteImp
        ''' <summary>
        ''' ICMS is a class property, so Nothing leaves the ICMS group out.
        ''' </summary>
        Public Property ICMS As TImp
        Public Property vTotTrib As String
        Public Property infAdFisco As String
        ''' <summary>
        ''' ICMSUFFim is optional; when set, all seven of its values are Strings written as given.
        ''' </summary>
        Public Property ICMSUFFim As TCTeInfCteImpICMSUFFim
    End Class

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

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCteComp
        ''' <summary>
        ''' A complement refers to its CT-e by key only; up to ten of these fill infCte.Items.
        ''' </summary>
        Public Property chCTe As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteAutXML
        ''' <summary>
        ''' autXML uses its own selector, ItemChoiceType7, to write CNPJ or CPF.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType7
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfSolicNFF
        Public Property xSolic As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfPAA
        ''' <summary>
        ''' CNPJPAA is text; PAASignature below holds the binary parts.
        ''' </summary>
        Public Property CNPJPAA As String
        Public Property PAASignature As TCTeInfCteInfPAAPAASignature
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfPAAPAASignature
        ''' <summary>
        ''' The byte array is written as base64 text and decoded back to bytes on reading.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property SignatureValue As Byte()
        ''' <summary>
        ''' RSAKeyValue is a named type holding Modulus and Exponent.
        ''' </summary>
        Public Property RSAKeyValue As TRSAKeyValueType
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRSAKeyValueType
        ''' <summary>
        ''' Modulus and Exponent are base64Binary as well, so they are held as raw bytes in the
        ''' object and as base64 text in the XML.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property Modulus As Byte()
        <XmlElement(DataType:="base64Binary")>
        Public Property Exponent As Byte()
    End Class

End Namespace
