Imports System.Xml.Serialization

Namespace Layouts.evIECTe

    ' Detail of the delivery failure event (110190) of the CT-e 4.00 layout (root evIECTe).

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class evIECTe
        ''' <summary>
        ''' Declaration order is the element order of evIECTe, from descEvento through the repeated
        ''' infEntrega.
        ''' </summary>
        Public Property descEvento As evIECTeDescEvento
        Public Property nProt As String
        Public Property dhTentativaEntrega As String
        Public Property nTentativa As String
        ''' <summary>
        ''' Always written; left unset it goes out as 1, the first member.
        ''' </summary>
        Public Property tpMotivo As evIECTeTpMotivo
        Public Property xJustMotivo As String
        ''' <summary>
        ''' Coordinates are kept as text and written verbatim.
        ''' </summary>
        Public Property latitude As String
        Public Property longitude As String
        ''' <summary>
        ''' Raw hash bytes, base64-encoded by the serializer on write.
        ''' </summary>
        <XmlElement(DataType:="base64Binary")>
        Public Property hashTentativaEntrega As Byte()
        Public Property dhHashTentativaEntrega As String
        ''' <summary>
        ''' One infEntrega per entry, repeated flat at the end; Nothing writes none.
        ''' </summary>
        <XmlElement("infEntrega")>
        Public Property infEntrega As evIECTeInfEntrega()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evIECTeDescEvento
        ''' <summary>
        ''' Single member, so descEvento is fixed to this text.
        ''' </summary>
        <XmlEnum("Insucesso na Entrega do CT-e")> InsucessonaEntregadoCTe
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evIECTeTpMotivo
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class evIECTeInfEntrega
        ''' <summary>
        ''' Each entry holds one chNFe string.
        ''' </summary>
        Public Property chNFe As String
    End Class

End Namespace
