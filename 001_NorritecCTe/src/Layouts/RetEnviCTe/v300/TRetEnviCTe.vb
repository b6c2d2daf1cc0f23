Imports System.Xml.Serialization

Namespace Layouts.RetEnviCTe.v300

    ' The answer to a CT-e 3.00 batch send (root retEnviCte), with the receipt to query later.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retEnviCte", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetEnviCTe
        ''' <summary>
        ''' Read through the V400 TAmb enum, so deserialization fails if the tpAmb text matches none
        ''' of its values; the other fields are kept as text.
        ''' </summary>
        Public Property tpAmb As Global.Norritec.CTe.Layouts.CTe.V400.TAmb
        Public Property cUF As String
        Public Property verAplic As String
        Public Property cStat As String
        Public Property xMotivo As String
        ''' <summary>
        ''' Stays Nothing when infRec is absent.
        ''' </summary>
        Public Property infRec As TRetEnviCTeInfRec
        <XmlAttribute()>
        Public Property versao As String
    End Class

    ''' <summary>
    ''' AnonymousType makes the serializer treat this as the inline type of infRec rather than a
    ''' named schema type.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRetEnviCTeInfRec
        Public Property nRec As String
        Public Property dhRecbto As String
        Public Property tMed As String
    End Class

End Namespace
