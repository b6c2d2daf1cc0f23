Imports System.Xml.Serialization

Namespace Layouts.RetEnviCTeOS

    ''' <summary>
    ''' SEFAZ's answer to a CT-e OS sent (retCTeOS): the status of the request and, when it was
    ''' processed, the protocol of the document (the same protCTe group that cteOSProc carries).
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retCTeOS", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetCTeOS
        Public Property tpAmb As enviCTeOS.TAmb
        Public Property cUF As TCodUfIBGE
        Public Property verAplic As String
        Public Property cStat As String
        Public Property xMotivo As String
        Public Property protCTe As enviCTeOS.TProtCTeOS
        <XmlAttribute()>
        Public Property versao As String
    End Class

End Namespace
