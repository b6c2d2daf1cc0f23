Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts

    ' The answer to a CT-e status query (root retConsSitCTe); its lists are in retConsSitCTe.vb.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retConsSitCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetConsSitCTe
        Public Property tpAmb As TAmb
        Public Property verAplic As String
        Public Property cStat As String
        Public Property xMotivo As String
        Public Property cUF As TCodUfIBGE
        ''' <summary>The protCTe, when the CT-e has one.</summary>
        <XmlElement("protCTe", GetType(TRetConsSitCTeProtCTe))>
        Public Property Item As Object
        <XmlAttribute()>
        Public Property versao As String
    End Class

    ''' <summary>The protocol as received: its content (infProt) is kept in Any.</summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRetConsSitCTeProtCTe
        <XmlAnyElement()>
        Public Property Any As XmlElement
        <XmlAttribute()>
        Public Property versao As TRetConsSitCTeProtCTeVersao
    End Class

End Namespace
