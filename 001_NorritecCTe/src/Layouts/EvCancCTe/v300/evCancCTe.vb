Imports System.Xml.Serialization

Namespace Layouts.EvCancCTe.v300

    ' Detail of the cancellation event (110111) of the CT-e 3.00 layout (root evCancCTe).

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class evCancCTe
        ''' <summary>
        ''' The enum's only member has value 0, so an unassigned descEvento still serializes
        ''' "Cancelamento".
        ''' </summary>
        Public Property descEvento As evCancCTeDescEvento
        ''' <summary>
        ''' nProt and xJust are written as given and omitted when Nothing.
        ''' </summary>
        Public Property nProt As String
        Public Property xJust As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evCancCTeDescEvento
        ''' <summary>
        ''' Without XmlEnum, the member name itself is the XML text.
        ''' </summary>
        Cancelamento
    End Enum

End Namespace
