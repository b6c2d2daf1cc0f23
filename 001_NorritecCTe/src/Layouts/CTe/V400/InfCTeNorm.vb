Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts.CTe.V400

    ' infCTeNorm of the CT-e 4.00 layout: cargo, documents, previous documents, modal, vehicles,
    ' billing, substitution, and the transport units the documents carry.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNorm
        ''' <summary>
        ''' Properties are written in the order declared here, so reordering them changes the
        ''' element order in the XML; a class property left as Nothing is omitted.
        ''' </summary>
        Public Property infCarga As TCTeInfCteInfCTeNormInfCarga
        Public Property infDoc As TCTeInfCteInfCTeNormInfDoc
        ''' <summary>
        ''' XmlArrayItem gives a wrapper: one docAnt element holding an emiDocAnt child per array
        ''' entry; with IsNullable False, Nothing entries are skipped instead of written as nil.
        ''' </summary>
        <XmlArrayItem("emiDocAnt", IsNullable:=False)>
        Public Property docAnt As TCTeInfCteInfCTeNormEmiDocAnt()
        Public Property infModal As TCTeInfCteInfCTeNormInfModal
        ''' <summary>
        ''' XmlElement on an array gives no wrapper: each entry becomes its own veicNovos sibling,
        ''' and Nothing or an empty array writes nothing.
        ''' </summary>
        <XmlElement("veicNovos")>
        Public Property veicNovos As TCTeInfCteInfCTeNormVeicNovos()
        Public Property cobr As TCTeInfCteInfCTeNormCobr
        Public Property infCteSub As TCTeInfCteInfCTeNormInfCteSub
        Public Property infGlobalizado As TCTeInfCteInfCTeNormInfGlobalizado
        ''' <summary>
        ''' Like docAnt, this gives one infServVinc wrapper with an infCTeMultimodal child per key.
        ''' </summary>
        <XmlArrayItem("infCTeMultimodal", IsNullable:=False)>
        Public Property infServVinc As TCTeInfCteInfCTeNormInfCTeMultimodal()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfCarga
        ''' <summary>
        ''' Values are Strings, so the serializer writes them exactly as given; number formatting,
        ''' decimal separator and digit count are up to the code that fills them.
        ''' </summary>
        Public Property vCarga As String
        Public Property proPred As String
        Public Property xOutCat As String
        ''' <summary>
        ''' Repeated infQ elements, one per quantity, with no wrapper.
        ''' </summary>
        <XmlElement("infQ")>
        Public Property infQ As TCTeInfCteInfCTeNormInfCargaInfQ()
        Public Property vCargaAverb As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfCargaInfQ
        ''' <summary>
        ''' An enum property without a Specified flag is always written; if never set, it carries
        ''' the enum's first member.
        ''' </summary>
        Public Property cUnid As TCTeInfCteInfCTeNormInfCargaInfQCUnid
        Public Property tpMed As String
        Public Property qCarga As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfDoc
        ''' <summary>All infNF, all infNFe or all infOutros.</summary>
        <XmlElement("infNF", GetType(TCTeInfCteInfCTeNormInfDocInfNF)),
         XmlElement("infNFe", GetType(TCTeInfCteInfCTeNormInfDocInfNFe)),
         XmlElement("infOutros", GetType(TCTeInfCteInfCTeNormInfDocInfOutros))>
        Public Property Items As Object()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfDocInfNF
        Public Property nRoma As String
        Public Property nPed As String
        ''' <summary>
        ''' The brackets escape the Visual Basic operator Mod; the element name stays mod.
        ''' </summary>
        Public Property [mod] As TModNF
        Public Property serie As String
        Public Property nDoc As String
        Public Property dEmi As String
        Public Property vBC As String
        Public Property vICMS As String
        Public Property vBCST As String
        Public Property vST As String
        Public Property vProd As String
        Public Property vNF As String
        Public Property nCFOP As String
        Public Property nPeso As String
        Public Property PIN As String
        ''' <summary>
        ''' dPrev is a plain String, so any date text is written unchanged.
        ''' </summary>
        Public Property dPrev As String
        ''' <summary>All infUnidCarga or all infUnidTransp.</summary>
        <XmlElement("infUnidCarga", GetType(TUnidCarga)),
         XmlElement("infUnidTransp", GetType(TUnidadeTransp))>
        Public Property Items As Object()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfDocInfNFe
        ''' <summary>
        ''' The key is held as text; length and digits are not checked here.
        ''' </summary>
        Public Property chave As String
        Public Property PIN As String
        Public Property dPrev As String
        <XmlElement("infUnidCarga", GetType(TUnidCarga)),
         XmlElement("infUnidTransp", GetType(TUnidadeTransp))>
        Public Property Items As Object()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfDocInfOutros
        Public Property tpDoc As TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc
        Public Property descOutros As String
        Public Property nDoc As String
        Public Property dEmi As String
        Public Property vDocFisc As String
        Public Property dPrev As String
        <XmlElement("infUnidCarga", GetType(TUnidCarga)),
         XmlElement("infUnidTransp", GetType(TUnidadeTransp))>
        Public Property Items As Object()
    End Class

    ''' <summary>
    ''' A named (not anonymous) type, so the same class serves the Items of infNF, infNFe and
    ''' infOutros, and TUnidCarga is also nested inside it.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TUnidadeTransp
        Public Property tpUnidTransp As TtipoUnidTransp
        Public Property idUnidTransp As String
        <XmlElement("lacUnidTransp")>
        Public Property lacUnidTransp As TUnidadeTranspLacUnidTransp()
        ''' <summary>
        ''' Cargo units can sit directly in a document's Items or inside a transport unit through
        ''' this repeated element.
        ''' </summary>
        <XmlElement("infUnidCarga")>
        Public Property infUnidCarga As TUnidCarga()
        ''' <summary>
        ''' qtdRat is optional text; Nothing leaves it out.
        ''' </summary>
        Public Property qtdRat As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TUnidadeTranspLacUnidTransp
        Public Property nLacre As String
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TUnidCarga
        ''' <summary>
        ''' Always written, like every enum here without a Specified flag.
        ''' </summary>
        Public Property tpUnidCarga As TtipoUnidCarga
        Public Property idUnidCarga As String
        <XmlElement("lacUnidCarga")>
        Public Property lacUnidCarga As TUnidCargaLacUnidCarga()
        Public Property qtdRat As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormEmiDocAnt
        ''' <summary>
        ''' Both choices are Strings, so the serializer cannot pick CNPJ or CPF by type; it reads
        ''' ItemElementName to name the element, and on reading it sets ItemElementName from the
        ''' name it found.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        ''' <summary>
        ''' XmlIgnore keeps the selector out of the XML; code that sets Item must also set this, or
        ''' the enum's default value names the element.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType6
        Public Property IE As String
        ''' <summary>
        ''' No Specified flag, so UF is always written; left unset it is AC, the first TUF member.
        ''' </summary>
        Public Property UF As TUF
        Public Property xNome As String
        ''' <summary>
        ''' One idDocAnt element per entry, each holding paper or electronic references in its
        ''' Items.
        ''' </summary>
        <XmlElement("idDocAnt")>
        Public Property idDocAnt As TCTeInfCteInfCTeNormEmiDocAntIdDocAnt()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAnt
        ''' <summary>All idDocAntPap or all idDocAntEle.</summary>
        <XmlElement("idDocAntEle", GetType(TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle)),
         XmlElement("idDocAntPap", GetType(TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap))>
        Public Property Items As Object()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap
        ''' <summary>
        ''' tpDoc is always written, being an enum with no Specified flag.
        ''' </summary>
        Public Property tpDoc As TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc
        Public Property serie As String
        Public Property subser As String
        Public Property nDoc As String
        Public Property dEmi As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle
        ''' <summary>
        ''' Electronic previous documents are referenced by their access key only.
        ''' </summary>
        Public Property chCTe As String
    End Class

    ''' <summary>The modal group (rodo, aereo, ...) serialized on its own and held as an element.</summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfModal
        ''' <summary>
        ''' XmlAnyElement holds one XML element as it is: on writing, the element stored here is
        ''' copied in as the child of infModal; on reading, the unmatched child element is placed
        ''' here.
        ''' </summary>
        <XmlAnyElement()>
        Public Property Any As XmlElement
        ''' <summary>
        ''' An attribute of infModal, written as the String is given.
        ''' </summary>
        <XmlAttribute()>
        Public Property versaoModal As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormVeicNovos
        Public Property chassi As String
        Public Property cCor As String
        Public Property xCor As String
        Public Property cMod As String
        Public Property vUnit As String
        ''' <summary>
        ''' vUnit and vFrete are text like the other values; formatting is the caller's.
        ''' </summary>
        Public Property vFrete As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormCobr
        ''' <summary>
        ''' fat is optional and omitted when Nothing; dup repeats with no wrapper.
        ''' </summary>
        Public Property fat As TCTeInfCteInfCTeNormCobrFat
        <XmlElement("dup")>
        Public Property dup As TCTeInfCteInfCTeNormCobrDup()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormCobrFat
        Public Property nFat As String
        Public Property vOrig As String
        Public Property vDesc As String
        ''' <summary>
        ''' vOrig, vDesc and vLiq are separate Strings; nothing here checks that they agree.
        ''' </summary>
        Public Property vLiq As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormCobrDup
        Public Property nDup As String
        Public Property dVenc As String
        ''' <summary>
        ''' One dup element per instalment, each with its own number, due date and value.
        ''' </summary>
        Public Property vDup As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfCteSub
        Public Property chCte As String
        ''' <summary>
        ''' The serializer writes indAlteraToma only when indAlteraTomaSpecified is True, and sets
        ''' that flag on reading when the element is present; its single member means the flag alone
        ''' decides.
        ''' </summary>
        Public Property indAlteraToma As TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; it pairs with indAlteraToma by the name
        ''' suffix Specified.
        ''' </summary>
        <XmlIgnore()>
        Public Property indAlteraTomaSpecified As Boolean
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfGlobalizado
        ''' <summary>
        ''' Only xObs; setting this group to Nothing leaves infGlobalizado out.
        ''' </summary>
        Public Property xObs As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TCTeInfCteInfCTeNormInfCTeMultimodal
        ''' <summary>
        ''' One chCTeMultimodal per wrapped infCTeMultimodal entry under infServVinc.
        ''' </summary>
        Public Property chCTeMultimodal As String
    End Class

End Namespace
