Imports System.Xml.Serialization

Namespace Layouts.ModalDutoviario

    ' Pipeline modal group (root duto) of the CT-e 3.00/4.00 modal layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class duto
        Public Property vTar As String
        Public Property dIni As String
        Public Property dFim As String
    End Class

End Namespace
