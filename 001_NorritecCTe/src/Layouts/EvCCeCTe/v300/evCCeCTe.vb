Imports System.Xml.Serialization

Namespace Layouts.EvCCeCTe.v300

    ' Detail of the correction letter event (110110) of the CT-e 3.00 layout (root evCCeCTe).

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class evCCeCTe
        ''' <summary>
        ''' descEvento is an enum whose only member has value 0, so a new instance already holds it
        ''' and writes "Carta de Correção" without any assignment.
        ''' </summary>
        Public Property descEvento As evCCeCTeDescEvento
        ''' <summary>
        ''' XmlElement on the array writes each entry as its own infCorrecao element directly under
        ''' evCCeCTe, with no wrapper element; a Nothing array writes none.
        ''' </summary>
        <XmlElement("infCorrecao")>
        Public Property infCorrecao As evCCeCTeInfCorrecao()
        ''' <summary>
        ''' Like descEvento, xCondUso defaults to its only member, so the fixed condition-of-use
        ''' text is written even when the property is never set.
        ''' </summary>
        Public Property xCondUso As evCCeCTeXCondUso
    End Class

    ''' <summary>
    ''' AnonymousType gives this enum no named schema type, so it appears only inline inside
    ''' evCCeCTe.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evCCeCTeDescEvento
        ''' <summary>
        ''' XmlEnum maps the identifier to the text with spaces; reading any other text for
        ''' descEvento fails.
        ''' </summary>
        <XmlEnum("Carta de Correção")> CartadeCorreção
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum evCCeCTeXCondUso
        ''' <summary>
        ''' The whole attribute string is the exact element text, so changing one character changes
        ''' what is written and what can be read back.
        ''' </summary>
        <XmlEnum("A Carta de Correção é disciplinada pelo Art. 58-B do CONVÊNIO/SINIEF 06/89: Fica permitida a utilização de carta de correção, para regularização de erro ocorrido na emissão de documentos fiscais relativos à prestação de serviço de transporte, desde que o erro não esteja relacionado com: I - as variáveis que determinam o valor do imposto tais como: base de cálculo, alíquota, diferença de preço, quantidade, valor da prestação;II - a correção de dados cadastrais que implique mudança do emitente, tomador, remetente ou do destinatário;III - a data de emissão ou de saída.")>
        ACartadeCorreçãoédisciplinadapeloArt58BdoCONVÊNIOSINIEF0689FicapermitidaautilizaçãodecartadecorreçãopararegularizaçãodeerroocorridonaemissãodedocumentosfiscaisrelativosàprestaçãodeserviçodetransportedesdequeoerronãoestejarelacionadocomIasvariáveisquedeterminamovalordoimpostotaiscomobasedecálculoalíquotadiferençadepreçoquantidadevalordaprestaçãoIIacorreçãodedadoscadastraisqueimpliquemudançadoemitentetomadorremetenteoudodestinatárioIIIadatadeemissãooudesaída
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class evCCeCTeInfCorrecao
        ''' <summary>
        ''' These four strings are written exactly as assigned, and each is left out of the XML when
        ''' it is Nothing.
        ''' </summary>
        Public Property grupoAlterado As String
        Public Property campoAlterado As String
        Public Property valorAlterado As String
        Public Property nroItemAlterado As String
    End Class

End Namespace
