Imports System.Xml.Serialization

Namespace Layouts.evCancIECTe

    ' Detail of the event cancelling a delivery failure (110191) of the CT-e 4.00 layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class evCancIECTe
        ''' <summary>
        ''' Element order is descEvento, nProt, nProtIE, as declared; both protocol numbers are kept
        ''' as text.
        ''' </summary>
        Public Property descEvento As evCancIECTeDescEvento
        Public Property nProt As String
        Public Property nProtIE As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evCancIECTeDescEvento
        ''' <summary>
        ''' The only member, so descEvento always writes this exact Portuguese text and reading
        ''' anything else throws.
        ''' </summary>
        <XmlEnum("Cancelamento do Insucesso de Entrega do CT-e")> CancelamentodoInsucessodeEntregadoCTe
    End Enum

End Namespace
