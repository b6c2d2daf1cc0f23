Imports System.Xml.Serialization

Namespace Layouts.ModalFerroviario

    ' Rail modal group (root ferrov) of the CT-e 3.00/4.00 modal layout; its lists are in ENUMs.vb.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class ferrov
        ''' <summary>
        ''' tpTraf comes from ENUMs.vb; trafMut is skipped when Nothing.
        ''' </summary>
        Public Property tpTraf As ferrovTpTraf
        Public Property trafMut As ferrovTrafMut
        Public Property fluxo As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class ferrovTrafMut
        ''' <summary>
        ''' respFat and ferrEmi come from ENUMs.vb, while the remaining properties are strings
        ''' written as assigned.
        ''' </summary>
        Public Property respFat As ferrovTrafMutRespFat
        Public Property ferrEmi As ferrovTrafMutFerrEmi
        Public Property vFrete As String
        Public Property chCTeFerroOrigem As String
        ''' <summary>
        ''' Each ferroEnv entry is written as a repeated element directly under trafMut.
        ''' </summary>
        <XmlElement("ferroEnv")>
        Public Property ferroEnv As ferrovTrafMutFerroEnv()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class ferrovTrafMutFerroEnv
        Public Property CNPJ As String
        ''' <summary>
        ''' cInt is bracketed because CInt is a Visual Basic keyword; the element name stays cInt.
        ''' </summary>
        Public Property [cInt] As String
        Public Property IE As String
        Public Property xNome As String
        ''' <summary>
        ''' enderFerro is omitted when Nothing.
        ''' </summary>
        Public Property enderFerro As TEnderFer
    End Class

    ''' <summary>
    ''' Unlike the anonymous classes here, TEnderFer is a named schema type, so other elements can
    ''' reuse it.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TEnderFer
        Public Property xLgr As String
        Public Property nro As String
        Public Property xCpl As String
        Public Property xBairro As String
        Public Property cMun As String
        Public Property xMun As String
        Public Property CEP As String
        ''' <summary>
        ''' UF reuses the CT-e V400 TUF enum and is always written, even when unassigned.
        ''' </summary>
        Public Property UF As Global.Norritec.CTe.Layouts.CTe.V400.TUF
    End Class

End Namespace
