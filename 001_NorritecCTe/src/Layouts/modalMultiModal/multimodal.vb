Imports System.Xml.Serialization

Namespace Layouts.modalMultiModal

    ' Multimodal group (root multimodal) of the CT-e 3.00/4.00 modal layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class multimodal
        Public Property COTM As String
        ''' <summary>
        ''' A value-type enum with no matching Specified property, so the serializer always writes
        ''' this element; an instance left unset writes "0".
        ''' </summary>
        Public Property indNegociavel As multimodalIndNegociavel
        ''' <summary>
        ''' When seg is Nothing the serializer leaves the element out, and infSeg inside it is
        ''' handled the same way.
        ''' </summary>
        Public Property seg As multimodalSeg
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum multimodalIndNegociavel
        ''' <summary>
        ''' XmlEnum makes the element text the bare digit, so Item0 is written and read as "0" and
        ''' Item1 as "1".
        ''' </summary>
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class multimodalSeg
        Public Property infSeg As multimodalSegInfSeg
        Public Property nApol As String
        Public Property nAver As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class multimodalSegInfSeg
        Public Property xSeg As String
        Public Property CNPJ As String
    End Class

End Namespace
