Imports System.Xml.Serialization

Namespace Layouts.enviCTeOS

    ' Code lists and choice selectors of the CT-e OS layout, and the XML-DSig signature groups.
    ' Member ItemNN is written as "NN"; the send code picks members by "Item" & value (or the UF).

    ''' <summary>The signature SEFAZ requires on infCte, in the XML-DSig namespace.</summary>
    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class SignatureType
        ''' <summary>
        ''' XmlSerializer writes these three children in declaration order, SignedInfo then
        ''' SignatureValue then KeyInfo, so reordering the properties changes the signed document's
        ''' layout.
        ''' </summary>
        Public Property SignedInfo As SignedInfoType
        Public Property SignatureValue As SignatureValueType
        Public Property KeyInfo As KeyInfoType
        ''' <summary>
        ''' A Nothing Id is left out of the output rather than written empty.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class SignedInfoType
        ''' <summary>
        ''' Each AlgorithmType carries only its Algorithm attribute, so these elements are written
        ''' empty apart from that URI.
        ''' </summary>
        Public Property CanonicalizationMethod As AlgorithmType
        Public Property SignatureMethod As AlgorithmType
        ''' <summary>
        ''' A single Reference, not an array, so a signature built from this class can point at one
        ''' element only.
        ''' </summary>
        Public Property Reference As ReferenceType
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class AlgorithmType
        <XmlAttribute(DataType:="anyURI")>
        Public Property Algorithm As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class ReferenceType
        ''' <summary>
        ''' XmlArrayItem wraps the list in one Transforms element holding one Transform child per
        ''' entry; a Nothing array leaves Transforms out altogether.
        ''' </summary>
        <XmlArrayItem("Transform", IsNullable:=False)>
        Public Property Transforms As TransformType()
        Public Property DigestMethod As AlgorithmType
        ''' <summary>
        ''' Holds the raw digest bytes; the serializer converts them to base64 text on write and
        ''' back to bytes on read.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property DigestValue As Byte()
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
        <XmlAttribute(DataType:="anyURI")>
        Public Property URI As String
        <XmlAttribute(DataType:="anyURI")>
        Public Property Type As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class TransformType
        ''' <summary>
        ''' XmlElement on the array writes each string as its own XPath element directly inside
        ''' Transform, with no wrapper.
        ''' </summary>
        <XmlElement("XPath")>
        Public Property XPath As String()
        <XmlAttribute(DataType:="anyURI")>
        Public Property Algorithm As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class SignatureValueType
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
        ''' <summary>
        ''' XmlText puts the base64 of these bytes in as the element's text, next to the Id
        ''' attribute.
        ''' </summary>
        <XmlText(DataType:="base64Binary")>
        Public Property Value As Byte()
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class KeyInfoType
        Public Property X509Data As X509DataType
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class X509DataType
        ''' <summary>
        ''' One certificate's bytes, base64-encoded by the serializer; a single Byte() means only
        ''' one X509Certificate element.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property X509Certificate As Byte()
    End Class

    ''' <summary>
    ''' IncludeInSchema False keeps these choice enums out of generated schemas; each member name is
    ''' the element name it selects, and TCTeOSInfCteToma.ItemElementName uses this one to write its
    ''' Item as CNPJ or CPF.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType
        CNPJ
        CPF
    End Enum

    ''' <summary>
    ''' The same CNPJ/CPF choice as ItemChoiceType, as a distinct type, so another choice property
    ''' gets its own identifier.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType1
        CNPJ
        CPF
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType2
        ''' <summary>
        ''' Member names must match the XmlElement names on the property this identifier drives;
        ''' renaming one breaks serialization of that choice.
        ''' </summary>
        refCte
        refNF
        refNFe
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType3
        CNPJ
        CPF
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemsChoiceType
        chBPe
        dEmi
        nDoc
        serie
        subserie
        vDoc
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TAmb
        ''' <summary>
        ''' Item1 has underlying value 0 and Item2 value 1, so CType(1, TAmb) is Item2 and writes 2;
        ''' pick members by name, not by casting the code.
        ''' </summary>
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TUF
        ''' <summary>
        ''' There is no XmlEnum here, so each member's name is the XML text: AC is written as AC.
        ''' </summary>
        AC
        AL
        AM
        AP
        BA
        CE
        DF
        ES
        GO
        MA
        MG
        MS
        MT
        PA
        PB
        PE
        PI
        PR
        RJ
        RN
        RO
        RR
        RS
        SC
        SE
        SP
        ''' <summary>
        ''' Bracketed because To is a Visual Basic keyword; the brackets are not part of the name,
        ''' so it still serializes as TO.
        ''' </summary>
        [TO]
        EX
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModCTOS
        ''' <summary>
        ''' The only member, so mod always serializes as 67 and reading any other value throws.
        ''' </summary>
        <XmlEnum("67")> Item67
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TFinCTe
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TProcEmi
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModTranspOS
        ''' <summary>
        ''' Item01 has underlying value 0 and Item04 has 3; the written text comes from XmlEnum, not
        ''' from the integer.
        ''' </summary>
        <XmlEnum("01")> Item01
        <XmlEnum("02")> Item02
        <XmlEnum("03")> Item03
        <XmlEnum("04")> Item04
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCRT
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModDoc
        <XmlEnum("01")> Item01
        ''' <summary>
        ''' Codes such as 1B, 2D and 8B cannot be identifiers, so every member takes the Item prefix
        ''' and XmlEnum supplies the exact text.
        ''' </summary>
        <XmlEnum("1B")> Item1B
        <XmlEnum("02")> Item02
        <XmlEnum("2D")> Item2D
        <XmlEnum("2E")> Item2E
        <XmlEnum("04")> Item04
        <XmlEnum("06")> Item06
        <XmlEnum("07")> Item07
        <XmlEnum("08")> Item08
        <XmlEnum("8B")> Item8B
        <XmlEnum("09")> Item09
        <XmlEnum("10")> Item10
        <XmlEnum("11")> Item11
        <XmlEnum("13")> Item13
        <XmlEnum("14")> Item14
        <XmlEnum("15")> Item15
        <XmlEnum("16")> Item16
        <XmlEnum("17")> Item17
        <XmlEnum("18")> Item18
        <XmlEnum("20")> Item20
        <XmlEnum("21")> Item21
        <XmlEnum("22")> Item22
        <XmlEnum("23")> Item23
        <XmlEnum("24")> Item24
        <XmlEnum("25")> Item25
        <XmlEnum("26")> Item26
        <XmlEnum("27")> Item27
        <XmlEnum("28")> Item28
        <XmlEnum("55")> Item55
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteIdeTpImp
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteIdeTpEmis
        ''' <summary>
        ''' The codes have gaps: Item5 has underlying value 1, so CType(5, TCTeOSInfCteIdeTpEmis) is
        ''' an undefined value that XmlSerializer refuses to write.
        ''' </summary>
        <XmlEnum("1")> Item1
        <XmlEnum("5")> Item5
        <XmlEnum("7")> Item7
        <XmlEnum("8")> Item8
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteIdeTpServ
        <XmlEnum("6")> Item6
        <XmlEnum("7")> Item7
        <XmlEnum("8")> Item8
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteIdeIndIEToma
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("9")> Item9
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteInfCTeNormSegRespSeg
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeOSInfCteInfCTeNormInfGTVeCompTpComp
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
        <XmlEnum("6")> Item6
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMS00CST
        <XmlEnum("00")> Item00
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMS20CST
        <XmlEnum("20")> Item20
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMS45CST
        ''' <summary>
        ''' The only CST enum with several members, so ICMS45 alone can carry more than one CST
        ''' code: 40, 41 or 51.
        ''' </summary>
        <XmlEnum("40")> Item40
        <XmlEnum("41")> Item41
        <XmlEnum("51")> Item51
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMS90CST
        ''' <summary>
        ''' ICMS90, ICMSOutraUF and ICMSSN all write CST 90, yet each group's CST is typed with its
        ''' own anonymous enum, so the three are not interchangeable in code.
        ''' </summary>
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMSOutraUFCST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMSSNCST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpOSICMSSNIndSN
        ''' <summary>
        ''' Single member: indSN is always written as 1 once an ICMSSN group is present.
        ''' </summary>
        <XmlEnum("1")> Item1
    End Enum

End Namespace
