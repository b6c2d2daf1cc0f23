Imports System.Xml.Serialization

Namespace Layouts.enviCTeOS

    ' The CT-e OS groups that CTeOS.vb and enviCTeOS.vb refer to but do not hold, in the element
    ' order of the CT-e OS layout (3.00 and 4.00: the 4.00-only infGTVe stays Nothing for 3.00).
    ' Nothing leaves an element out; optional value-type elements have a ...Specified flag.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteIde
        ''' <summary>
        ''' Properties are written in declaration order, which is the element order of ide; moving
        ''' one changes the output order.
        ''' </summary>
        Public Property cUF As TCodUfIBGE
        Public Property cCT As String
        Public Property CFOP As String
        Public Property natOp As String
        ''' <summary>
        ''' Brackets escape the Visual Basic keyword Mod; the element is still named mod.
        ''' </summary>
        Public Property [mod] As TModCTOS
        Public Property serie As String
        Public Property nCT As String
        ''' <summary>
        ''' Kept as text and written exactly as set; no date formatting happens here.
        ''' </summary>
        Public Property dhEmi As String
        Public Property tpImp As TCTeOSInfCteIdeTpImp
        ''' <summary>
        ''' Enum fields without a Specified flag are always written; left unset they take their
        ''' first member, so tpEmis goes out as 1.
        ''' </summary>
        Public Property tpEmis As TCTeOSInfCteIdeTpEmis
        Public Property cDV As String
        Public Property tpAmb As TAmb
        Public Property tpCTe As TFinCTe
        Public Property procEmi As TProcEmi
        Public Property verProc As String
        Public Property cMunEnv As String
        Public Property xMunEnv As String
        Public Property UFEnv As TUF
        Public Property modal As TModTranspOS
        Public Property tpServ As TCTeOSInfCteIdeTpServ
        Public Property indIEToma As TCTeOSInfCteIdeIndIEToma
        Public Property cMunIni As String
        Public Property xMunIni As String
        Public Property UFIni As TUF
        ''' <summary>
        ''' Must be set True together with UFIni, or the element is left out; on read the serializer
        ''' sets it True when UFIni is present.
        ''' </summary>
        <XmlIgnore()>
        Public Property UFIniSpecified As Boolean
        Public Property cMunFim As String
        Public Property xMunFim As String
        Public Property UFFim As TUF
        <XmlIgnore()>
        Public Property UFFimSpecified As Boolean
        ''' <summary>
        ''' XmlElement on the array writes one infPercurso per entry with no wrapper; Nothing or an
        ''' empty array writes none.
        ''' </summary>
        <XmlElement("infPercurso")>
        Public Property infPercurso As TCTeOSInfCteIdeInfPercurso()
        ''' <summary>
        ''' dhCont and xJust are strings, so Nothing leaves each of them out.
        ''' </summary>
        Public Property dhCont As String
        Public Property xJust As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteIdeInfPercurso
        Public Property UFPer As TUF
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteCompl
        Public Property xCaracAd As String
        Public Property xCaracSer As String
        Public Property xEmi As String
        Public Property xObs As String
        ''' <summary>
        ''' ObsCont and ObsFisco repeat flat like infPercurso; each entry's xCampo goes out as an
        ''' attribute and xTexto as a child element.
        ''' </summary>
        <XmlElement("ObsCont")>
        Public Property ObsCont As TCTeOSInfCteComplObsCont()
        <XmlElement("ObsFisco")>
        Public Property ObsFisco As TCTeOSInfCteComplObsFisco()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteComplObsCont
        <XmlAttribute()>
        Public Property xCampo As String
        Public Property xTexto As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteComplObsFisco
        <XmlAttribute()>
        Public Property xCampo As String
        Public Property xTexto As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteEmit
        Public Property CNPJ As String
        Public Property IE As String
        Public Property IEST As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property enderEmit As TEndeEmi
        Public Property CRT As TCRT
        ''' <summary>
        ''' CRT is written only when this is True; left False, the element is omitted whatever CRT
        ''' holds.
        ''' </summary>
        <XmlIgnore()>
        Public Property CRTSpecified As Boolean
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteToma
        ''' <summary>
        ''' Both choices are strings, so the serializer cannot tell them apart by type;
        ''' ItemElementName decides whether Item is written as CNPJ or CPF, and left unset it
        ''' defaults to CNPJ.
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
        ''' Uses TEndereco, which has cPais and xPais but no fone; the taker's phone sits in fone
        ''' above instead.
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
        ''' Typed TUF, so only the listed state codes, plus EX, can be read or written.
        ''' </summary>
        Public Property UF As TUF
        Public Property cPais As String
        Public Property xPais As String
    End Class

    ''' <summary>
    ''' Differs from TEndereco: no country fields, and fone comes last inside the address.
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
    Public Class TCTeOSInfCteVPrest
        ''' <summary>
        ''' Amounts are strings written verbatim, so the caller must supply the decimal point and
        ''' places the layout expects; nothing is formatted here.
        ''' </summary>
        Public Property vTPrest As String
        Public Property vRec As String
        ''' <summary>
        ''' One Comp element per entry, repeated directly inside vPrest.
        ''' </summary>
        <XmlElement("Comp")>
        Public Property Comp As TCTeOSInfCteVPrestComp()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteVPrestComp
        Public Property xNome As String
        Public Property vComp As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteImp
        ''' <summary>
        ''' TImpOS wraps the chosen ICMS group one level below the ICMS element.
        ''' </summary>
        Public Property ICMS As TImpOS
        Public Property vTotTrib As String
        Public Property infAdFisco As String
        Public Property ICMSUFFim As TCTeOSInfCteImpICMSUFFim
        Public Property infTribFed As TCTeOSInfCteImpInfTribFed
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteImpICMSUFFim
        Public Property vBCUFFim As String
        Public Property pFCPUFFim As String
        Public Property pICMSUFFim As String
        Public Property pICMSInter As String
        Public Property vFCPUFFim As String
        Public Property vICMSUFFim As String
        ''' <summary>
        ''' Seven amounts and rates, all text, written in this order when the ICMSUFFim group is
        ''' set.
        ''' </summary>
        Public Property vICMSUFIni As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteImpInfTribFed
        ''' <summary>
        ''' Each tax is a string; Nothing omits that element.
        ''' </summary>
        Public Property vPIS As String
        Public Property vCOFINS As String
        Public Property vIR As String
        Public Property vINSS As String
        Public Property vCSLL As String
    End Class

    ''' <summary>ICMS of the service: one of the six groups, by the object's type.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOS
        ''' <summary>
        ''' The runtime type of Item picks the element name: a TImpOSICMS20 is written as ICMS20;
        ''' any type not listed here makes serialization throw, and Nothing writes an empty ICMS.
        ''' </summary>
        <XmlElement("ICMS00", GetType(TImpOSICMS00)),
         XmlElement("ICMS20", GetType(TImpOSICMS20)),
         XmlElement("ICMS45", GetType(TImpOSICMS45)),
         XmlElement("ICMS90", GetType(TImpOSICMS90)),
         XmlElement("ICMSOutraUF", GetType(TImpOSICMSOutraUF)),
         XmlElement("ICMSSN", GetType(TImpOSICMSSN))>
        Public Property Item As Object
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMS00
        Public Property CST As TImpOSICMS00CST
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMS20
        Public Property CST As TImpOSICMS20CST
        Public Property pRedBC As String
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMS45
        ''' <summary>
        ''' Only CST: this group carries no base or rate.
        ''' </summary>
        Public Property CST As TImpOSICMS45CST
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMS90
        Public Property CST As TImpOSICMS90CST
        Public Property pRedBC As String
        Public Property vBC As String
        Public Property pICMS As String
        Public Property vICMS As String
        ''' <summary>
        ''' vCred is the one field ICMS90 has beyond those of ICMS20.
        ''' </summary>
        Public Property vCred As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMSOutraUF
        Public Property CST As TImpOSICMSOutraUFCST
        ''' <summary>
        ''' Same shape as ICMS20, but each field carries the OutraUF suffix, so its elements are
        ''' named differently.
        ''' </summary>
        Public Property pRedBCOutraUF As String
        Public Property vBCOutraUF As String
        Public Property pICMSOutraUF As String
        Public Property vICMSOutraUF As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TImpOSICMSSN
        Public Property CST As TImpOSICMSSNCST
        ''' <summary>
        ''' Both enums have one member, so an ICMSSN group always writes CST 90 and indSN 1.
        ''' </summary>
        Public Property indSN As TImpOSICMSSNIndSN
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteInfCTeNorm
        Public Property infServico As TCTeOSInfCteInfCTeNormInfServico
        ''' <summary>
        ''' infDocRef and seg repeat flat, one element per array entry.
        ''' </summary>
        <XmlElement("infDocRef")>
        Public Property infDocRef As TCTeOSInfCteInfCTeNormInfDocRef()
        <XmlElement("seg")>
        Public Property seg As TCTeOSInfCteInfCTeNormSeg()
        Public Property infModal As TCTeOSInfCteInfCTeNormInfModal
        Public Property infCteSub As TCTeOSInfCteInfCTeNormInfCteSub
        Public Property cobr As TCTeOSInfCteInfCTeNormCobr
        ''' <summary>
        ''' Declared last, so infGTVe is written after cobr.
        ''' </summary>
        <XmlElement("infGTVe")>
        Public Property infGTVe As TCTeOSInfCteInfCTeNormInfGTVe()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteInfCTeNormCobrFat
        Public Property nFat As String
        Public Property vOrig As String
        ''' <summary>
        ''' Nothing leaves vDesc or vLiq out; vLiq is not derived from vOrig and vDesc here.
        ''' </summary>
        Public Property vDesc As String
        Public Property vLiq As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteInfCTeNormCobrDup
        Public Property nDup As String
        Public Property dVenc As String
        Public Property vDup As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteInfCTeNormInfGTVe
        Public Property chCTe As String
        <XmlElement("Comp")>
        Public Property Comp As TCTeOSInfCteInfCTeNormInfGTVeComp()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeOSInfCteInfCTeNormInfGTVeComp
        ''' <summary>
        ''' tpComp is always written; left unset it goes out as 1, the first member.
        ''' </summary>
        Public Property tpComp As TCTeOSInfCteInfCTeNormInfGTVeCompTpComp
        Public Property vComp As String
        Public Property xComp As String
    End Class

    ''' <summary>Technical contact of the software that issues the document.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRespTec
        Public Property CNPJ As String
        Public Property xContato As String
        Public Property email As String
        Public Property fone As String
        Public Property idCSRT As String
        ''' <summary>
        ''' Takes raw hash bytes; the serializer writes their base64 text, so passing
        ''' already-encoded text as bytes would encode it twice.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property hashCSRT As Byte()
    End Class

    ''' <summary>The authorisation protocol SEFAZ returns for a CT-e OS (protCTe of retCTeOS and cteOSProc).</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TProtCTeOS
        Public Property infProt As TProtCTeOSInfProt
        ''' <summary>
        ''' Nothing leaves infFisco out.
        ''' </summary>
        Public Property infFisco As TProtCTeOSInfFisco
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TProtCTeOSInfProt
        ''' <summary>
        ''' Typed TAmb, so a protocol whose tpAmb is neither 1 nor 2 fails to deserialize.
        ''' </summary>
        Public Property tpAmb As TAmb
        Public Property verAplic As String
        Public Property chCTe As String
        Public Property dhRecbto As String
        Public Property nProt As String
        ''' <summary>
        ''' Read as decoded bytes, unlike the string digVal of TProtCTeInfProt, so comparing it with
        ''' a computed digest needs no base64 step.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property digVal As Byte()
        Public Property cStat As String
        Public Property xMotivo As String
        ''' <summary>
        ''' DataType ID types the attribute as an XML ID; Nothing leaves it out.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TProtCTeOSInfFisco
        Public Property cMsg As String
        Public Property xMsg As String
    End Class

End Namespace
