Imports System.Xml.Serialization

Namespace Layouts.ModalRodoviarioOS

    ' Road modal group of the CT-e OS 4.00 (root rodoOS); its lists are in ENUMs.vb.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class rodoOS
        ''' <summary>TAF or NroRegEstadual, as ItemElementName says.</summary>
        <XmlElement("NroRegEstadual", GetType(String)), XmlElement("TAF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        ''' <summary>
        ''' XmlIgnore keeps this selector out of the XML. The serializer uses it to name the element
        ''' written for Item, so Item "12345" with TAF gives &lt;TAF&gt;12345&lt;/TAF&gt;. When
        ''' reading, it is set to whichever of the two elements was found.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType
        ''' <summary>
        ''' Properties are written as elements in declaration order, so veic always comes before
        ''' infFretamento, and a group left as Nothing is not written.
        ''' </summary>
        Public Property veic As rodoOSVeic
        Public Property infFretamento As rodoOSInfFretamento
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoOSVeic
        Public Property placa As String
        Public Property RENAVAM As String
        Public Property prop As rodoOSVeicProp
        ''' <summary>
        ''' UF is a value type with no ...Specified flag, so it is always written; if it was never
        ''' set, it holds the enum's first member.
        ''' </summary>
        Public Property UF As Global.Norritec.CTe.Layouts.CTe.V400.TUF
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoOSVeicProp
        ''' <summary>
        ''' Two independent choices share this type. Item with ItemElementName picks CNPJ or CPF,
        ''' and Item1 with Item1ElementName picks NroRegEstadual or TAF. Each value must be set
        ''' together with its own selector.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)),
         XmlChoiceIdentifier("ItemElementName")>
        Public Property Item As String
        <XmlIgnore()>
        Public Property ItemElementName As ItemChoiceType1
        <XmlElement("NroRegEstadual", GetType(String)), XmlElement("TAF", GetType(String)),
         XmlChoiceIdentifier("Item1ElementName")>
        Public Property Item1 As String
        <XmlIgnore()>
        Public Property Item1ElementName As Item1ChoiceType
        Public Property xNome As String
        Public Property IE As String
        Public Property UF As Global.Norritec.CTe.Layouts.CTe.V400.TUF
        Public Property tpProp As rodoOSVeicPropTpProp
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoOSInfFretamento
        Public Property tpFretamento As rodoOSInfFretamentoTpFretamento
        Public Property dhViagem As String
    End Class

End Namespace
