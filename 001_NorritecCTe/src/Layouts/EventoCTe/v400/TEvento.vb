Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts.EventoCTe.v400

    ' The CT-e 4.00 event request (root eventoCTe); the event detail is held in detEvento.Any.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType
        ''' <summary>
        ''' Each member names the element that Item is written as; IncludeInSchema False keeps this
        ''' selector out of the schema.
        ''' </summary>
        CNPJ
        CPF
    End Enum

    ''' <summary>The receiving body: a state's IBGE code, or 90/91 for the national ones.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCOrgaoIBGE
        ''' <summary>
        ''' XmlEnum keeps each two-digit text; the default value 0 is Item11, so an unassigned
        ''' cOrgao serializes as "11".
        ''' </summary>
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
        ''' <summary>
        ''' Item90 and Item91 are the only codes above 53.
        ''' </summary>
        <XmlEnum("90")> Item90
        <XmlEnum("91")> Item91
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("eventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TEvento
        ''' <summary>
        ''' infEvento is omitted when Nothing, leaving only the versao attribute on eventoCTe.
        ''' </summary>
        Public Property infEvento As TEventoInfEvento
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEventoInfEvento
        ''' <summary>
        ''' cOrgao and tpAmb are value types, so they are always written, using their first member
        ''' when unassigned.
        ''' </summary>
        Public Property cOrgao As TCOrgaoIBGE
        Public Property tpAmb As Global.Norritec.CTe.Layouts.CTe.V400.TAmb
        ''' <summary>
        ''' Through XmlChoiceIdentifier, the one Item string is written under the name chosen by
        ''' ItemElementName. For example, Item "12345678901" with ItemElementName CPF gives
        ''' &lt;CPF&gt;12345678901&lt;/CPF&gt;. ItemElementName defaults to CNPJ (value 0), and
        ''' reading sets it from the element found.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        ''' <summary>
        ''' XmlIgnore keeps the selector out of the XML; its name must match the XmlChoiceIdentifier
        ''' argument.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType
        Public Property chCTe As String
        Public Property dhEvento As String
        Public Property tpEvento As String
        Public Property nSeqEvento As String
        ''' <summary>
        ''' The event-specific detail travels inside detEvento as raw XML.
        ''' </summary>
        Public Property detEvento As TEventoInfEventoDetEvento
        ''' <summary>
        ''' Id becomes an xs:ID attribute of infEvento.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEventoInfEventoDetEvento
        ''' <summary>
        ''' The held element is written unchanged, and on read any element in detEvento is captured
        ''' here without validation.
        ''' </summary>
        <XmlAnyElement()>
        Public Property Any As XmlElement
        <XmlAttribute()>
        Public Property versaoEvento As String
    End Class

End Namespace
