' Enumerations that XmlSerializer uses to turn the coded text values of the CTe layout into typed
' CLR values and back. Most members carry an XmlEnum attribute whose string is the exact text read
' and written. For those members the name, such as Item07 or Item9, only mirrors that text, and
' the integer value is just the member's position in the declaration. The ItemChoiceType enums
' have no XmlEnum, so their member names are themselves the serialized text. Every type declares
' the same XML namespace, which has to match the elements that use it.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Layouts.CTe.V400

    ''' <summary>
    ''' Without XmlEnum, XmlSerializer matches these members by name, so CNPJ and CPF must keep
    ''' exactly this spelling. IncludeInSchema:=False keeps the type out of any schema exported from
    ''' these classes.
    ''' </summary>
    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType
        CNPJ
        CPF
    End Enum

    ''' <summary>
    ''' Same members as ItemChoiceType but a separate type. A value of one cannot be assigned to a
    ''' property typed with another without an explicit conversion.
    ''' </summary>
    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType1
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType2
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType3
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType4
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType5
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType6
        CNPJ
        CPF
    End Enum

    ''' <summary>
    ''' The eight ItemChoiceType enums are identical in content. Renaming a member in only one of
    ''' them changes the text only for the properties that use that one.
    ''' </summary>
    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType7
        CNPJ
        CPF
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TAmb
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCRT
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaComDataTpPer
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaComHoraTpHor
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeIndIEToma
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("9")> Item9
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeRetira
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeToma3Toma
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeTpEmis
        <XmlEnum("1")> Item1
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
        <XmlEnum("7")> Item7
        <XmlEnum("8")> Item8
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeTpImp
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeTpServ
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc
        ''' <summary>
        ''' The leading zero is part of the text: Item07 is written as "07", and an incoming "7"
        ''' matches no member.
        ''' </summary>
        <XmlEnum("07")> Item07
        <XmlEnum("08")> Item08
        <XmlEnum("09")> Item09
        <XmlEnum("10")> Item10
        <XmlEnum("11")> Item11
        <XmlEnum("12")> Item12
        <XmlEnum("13")> Item13
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteInfCTeNormInfCargaInfQCUnid
        ''' <summary>
        ''' Six two-digit codes from "00" to "05". An unset field defaults to Item00 and is written
        ''' as "00".
        ''' </summary>
        <XmlEnum("00")> Item00
        <XmlEnum("01")> Item01
        <XmlEnum("02")> Item02
        <XmlEnum("03")> Item03
        <XmlEnum("04")> Item04
        <XmlEnum("05")> Item05
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc
        <XmlEnum("00")> Item00
        <XmlEnum("10")> Item10
        <XmlEnum("59")> Item59
        <XmlEnum("65")> Item65
        <XmlEnum("99")> Item99
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCodUfIBGE
        <XmlEnum("11")> Item11
        <XmlEnum("12")> Item12
        <XmlEnum("13")> Item13
        <XmlEnum("14")> Item14
        <XmlEnum("15")> Item15
        <XmlEnum("16")> Item16
        <XmlEnum("17")> Item17
        <XmlEnum("21")> Item21
        <XmlEnum("22")> Item22
        <XmlEnum("23")> Item23
        <XmlEnum("24")> Item24
        <XmlEnum("25")> Item25
        <XmlEnum("26")> Item26
        <XmlEnum("27")> Item27
        <XmlEnum("28")> Item28
        <XmlEnum("29")> Item29
        <XmlEnum("31")> Item31
        <XmlEnum("32")> Item32
        <XmlEnum("33")> Item33
        <XmlEnum("35")> Item35
        <XmlEnum("41")> Item41
        <XmlEnum("42")> Item42
        <XmlEnum("43")> Item43
        <XmlEnum("50")> Item50
        <XmlEnum("51")> Item51
        <XmlEnum("52")> Item52
        <XmlEnum("53")> Item53
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TFinCTe
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("3")> Item3
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS45CST
        <XmlEnum("40")> Item40
        <XmlEnum("41")> Item41
        <XmlEnum("51")> Item51
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModNF
        ''' <summary>
        ''' Item04 has the integer value 1. Keep the two-character text when comparing codes.
        ''' </summary>
        <XmlEnum("01")> Item01
        <XmlEnum("04")> Item04
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModTransp
        <XmlEnum("01")> Item01
        <XmlEnum("02")> Item02
        <XmlEnum("03")> Item03
        <XmlEnum("04")> Item04
        <XmlEnum("05")> Item05
        <XmlEnum("06")> Item06
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TProcEmi
        <XmlEnum("0")> Item0
        <XmlEnum("3")> Item3
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TtipoUnidCarga
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TtipoUnidTransp
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
        <XmlEnum("6")> Item6
        <XmlEnum("7")> Item7
    End Enum

End Namespace
