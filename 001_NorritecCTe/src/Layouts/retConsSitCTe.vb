' Enumerations used when reading the CTe situation query result: environment, state code, and the
' version attributes of the protocol and event entries. Each member is mapped to its exact text by
' XmlEnum.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Layouts

    ''' <summary>
    ''' A separate CLR type from the TAmb enums in Layouts.CTe.V400 and Layouts.ConsReciCTe, though
    ''' it uses the same XML name and texts. Values move between them only by conversion.
    ''' </summary>
    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TAmb
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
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

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TRetConsSitCTeProcEventoCTeVersao
        ''' <summary>
        ''' Version text is matched as a whole string, so "4.0" or "4" is not accepted for Item400.
        ''' </summary>
        <XmlEnum("1.04")> Item104
        <XmlEnum("2.00")> Item200
        <XmlEnum("3.00")> Item300
        <XmlEnum("4.00")> Item400
    End Enum

    <Serializable(), GeneratedCode("xsd", "4.8.3928.0"), XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TRetConsSitCTeProtCTeVersao
        <XmlEnum("1.03")> Item103
        <XmlEnum("1.04")> Item104
        <XmlEnum("2.00")> Item200
        <XmlEnum("3.00")> Item300
        <XmlEnum("4.00")> Item400
    End Enum

End Namespace
