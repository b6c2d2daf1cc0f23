Imports System.Xml.Serialization

Namespace Layouts.RetConsReciCTe

    ' The answer to a receipt query (root retConsReciCTe) with one protCTe per CT-e of the batch.
    ' TProtCTe is also the protCTe of retCTe (RetEnviCTe). Values are kept as the text received.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retConsReciCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetConsReciCTe
        Public Property tpAmb As String
        Public Property verAplic As String
        Public Property nRec As String
        Public Property cStat As String
        Public Property xMotivo As String
        Public Property cUF As String
        <XmlElement("protCTe")>
        Public Property protCTe As TProtCTe()
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("protCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TProtCTe
        Public Property infProt As TProtCTeInfProt
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TProtCTeInfProt
        Public Property tpAmb As String
        Public Property verAplic As String
        Public Property chCTe As String
        Public Property dhRecbto As String
        Public Property nProt As String
        Public Property digVal As String
        Public Property cStat As String
        Public Property xMotivo As String
        <XmlAttribute()>
        Public Property Id As String
    End Class

End Namespace
