Imports System.Xml.Serialization

Namespace Layouts.RetEnviCTe

    ' The answer to a synchronous CT-e 4.00 send (root retCTe), with its protCTe.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("retCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TRetEnviCTe
        ''' <summary>
        ''' Typed with the V400 TAmb enum rather than kept as text, so XmlSerializer fails to read
        ''' an answer whose tpAmb text matches none of that enum's values.
        ''' </summary>
        Public Property tpAmb As Global.Norritec.CTe.Layouts.CTe.V400.TAmb
        Public Property cUF As String
        Public Property verAplic As String
        Public Property cStat As String
        Public Property xMotivo As String
        ''' <summary>
        ''' Stays Nothing when the answer carries no protCTe element.
        ''' </summary>
        Public Property protCTe As Global.Norritec.CTe.Layouts.RetConsReciCTe.TProtCTe
        <XmlAttribute()>
        Public Property versao As String
    End Class

End Namespace
