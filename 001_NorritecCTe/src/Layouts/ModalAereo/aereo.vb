Imports System.Xml.Serialization

Namespace Layouts.ModalAereo

    ' Air modal group (root aereo) of the CT-e 3.00/4.00 modal layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class aereo
        ''' <summary>
        ''' Each string is written unchanged and omitted when Nothing.
        ''' </summary>
        Public Property nMinu As String
        Public Property nOCA As String
        Public Property dPrevAereo As String
        ''' <summary>
        ''' natCarga and tarifa are class references, so each whole group is skipped when Nothing.
        ''' </summary>
        Public Property natCarga As aereoNatCarga
        Public Property tarifa As aereoTarifa
        ''' <summary>
        ''' XmlElement writes each peri entry as a repeated peri element with no wrapper; Nothing
        ''' writes none.
        ''' </summary>
        <XmlElement("peri")>
        Public Property peri As aereoPeri()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aereoNatCarga
        Public Property xDime As String
        ''' <summary>
        ''' Each enum value in the array becomes its own cInfManu element. For example, {Item03,
        ''' Item99} writes &lt;cInfManu&gt;03&lt;/cInfManu&gt;&lt;cInfManu&gt;99&lt;/cInfManu&gt;.
        ''' </summary>
        <XmlElement("cInfManu")>
        Public Property cInfManu As aereoNatCargaCInfManu()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum aereoNatCargaCInfManu
        ''' <summary>
        ''' XmlEnum keeps the leading zero, so Item01 is written as "01", not "1". Texts outside 01
        ''' to 15 and 99, such as "16", cannot be read back.
        ''' </summary>
        <XmlEnum("01")> Item01
        <XmlEnum("02")> Item02
        <XmlEnum("03")> Item03
        <XmlEnum("04")> Item04
        <XmlEnum("05")> Item05
        <XmlEnum("06")> Item06
        <XmlEnum("07")> Item07
        <XmlEnum("08")> Item08
        <XmlEnum("09")> Item09
        <XmlEnum("10")> Item10
        <XmlEnum("11")> Item11
        <XmlEnum("12")> Item12
        <XmlEnum("13")> Item13
        <XmlEnum("14")> Item14
        <XmlEnum("15")> Item15
        <XmlEnum("99")> Item99
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aereoTarifa
        ''' <summary>
        ''' CL, cTar and vTar are written as assigned, with no numeric formatting applied.
        ''' </summary>
        Public Property CL As String
        Public Property cTar As String
        Public Property vTar As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aereoPeri
        Public Property nONU As String
        Public Property qTotEmb As String
        ''' <summary>
        ''' infTotAP is omitted when Nothing.
        ''' </summary>
        Public Property infTotAP As aereoPeriInfTotAP
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aereoPeriInfTotAP
        Public Property qTotProd As String
        ''' <summary>
        ''' uniAP is a value type and is always written; left unset, it is Item1 and serializes as
        ''' "1".
        ''' </summary>
        Public Property uniAP As aereoPeriInfTotAPUniAP
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum aereoPeriInfTotAPUniAP
        ''' <summary>
        ''' Only "1" to "5" are accepted on read.
        ''' </summary>
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
    End Enum

End Namespace
