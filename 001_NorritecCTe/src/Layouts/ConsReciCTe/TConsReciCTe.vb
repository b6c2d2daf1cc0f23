Imports System.Xml.Serialization

Namespace Layouts.ConsReciCTe

    ' Query of a batch receipt (root consReciCTe); TAmb is in TAmb.vb.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("consReciCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TConsReciCTe
        Public Property tpAmb As TAmb
        Public Property nRec As String
        <XmlAttribute()>
        Public Property versao As String
    End Class

End Namespace
