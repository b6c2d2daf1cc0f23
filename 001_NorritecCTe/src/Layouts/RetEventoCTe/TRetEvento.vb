Imports System.Xml.Serialization

Namespace Layouts.RetEventoCTe

    ' The SEFAZ answer to an event (root retEventoCTe). Values are kept as the text received.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retEventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetEvento
        ''' <summary>
        ''' All the event result fields sit inside infEvento; only versao is read from the root
        ''' element itself.
        ''' </summary>
        Public Property infEvento As TRetEventoInfEvento
        <XmlAttribute()>
        Public Property versao As String
    End Class

    ''' <summary>
    ''' Anonymous type: serialized only as the content of infEvento, with Id taken from its
    ''' attribute rather than from a child element.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRetEventoInfEvento
        Public Property tpAmb As String
        Public Property verAplic As String
        Public Property cOrgao As String
        Public Property cStat As String
        Public Property xMotivo As String
        Public Property chCTe As String
        Public Property tpEvento As String
        Public Property xEvento As String
        ''' <summary>
        ''' Kept as text, so a sequence number keeps any leading zeros exactly as they were
        ''' received.
        ''' </summary>
        Public Property nSeqEvento As String
        Public Property dhRegEvento As String
        Public Property nProt As String
        <XmlAttribute()>
        Public Property Id As String
    End Class

End Namespace
