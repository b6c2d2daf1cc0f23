Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts.EventoCTe.v300

    ' The CT-e 3.00 event request (root eventoCTe) and its return (root retEventoCTe).

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("eventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TEvento
        Public Property infEvento As TEventoInfEvento
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEventoInfEvento
        ''' <summary>
        ''' cOrgao reuses the 4.00 TCOrgaoIBGE enum, and tpAmb the CT-e V400 TAmb. As value types
        ''' they are always written, so an unassigned cOrgao (value 0, Item11) goes out as "11".
        ''' </summary>
        Public Property cOrgao As Global.Norritec.CTe.Layouts.EventoCTe.v400.TCOrgaoIBGE
        Public Property tpAmb As Global.Norritec.CTe.Layouts.CTe.V400.TAmb
        ''' <summary>
        ''' This layout has only CNPJ; the 4.00 TEventoInfEvento offers a CNPJ/CPF choice instead.
        ''' </summary>
        Public Property CNPJ As String
        Public Property chCTe As String
        Public Property dhEvento As String
        Public Property tpEvento As String
        Public Property nSeqEvento As String
        ''' <summary>
        ''' detEvento carries the versaoEvento attribute plus one raw element, such as a serialized
        ''' evCancCTe or evCCeCTe.
        ''' </summary>
        Public Property detEvento As TEventoInfEventoDetEvento
        ''' <summary>
        ''' Id is written as an attribute typed xs:ID rather than as an element.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEventoInfEventoDetEvento
        ''' <summary>
        ''' XmlAnyElement writes the held XmlElement as-is inside detEvento and, on read, captures
        ''' whatever element appears there, unchecked against any event type.
        ''' </summary>
        <XmlAnyElement()>
        Public Property Any As XmlElement
        <XmlAttribute()>
        Public Property versaoEvento As String
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retEventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetEvento
        ''' <summary>
        ''' The return reuses TRetEventoInfEvento from the RetEventoCTe namespace instead of a 3.00
        ''' type.
        ''' </summary>
        Public Property infEvento As Global.Norritec.CTe.Layouts.RetEventoCTe.TRetEventoInfEvento
        <XmlAttribute()>
        Public Property versao As String
    End Class

End Namespace
