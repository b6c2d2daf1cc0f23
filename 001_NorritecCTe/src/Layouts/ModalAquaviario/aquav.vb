Imports System.Xml.Serialization

Namespace Layouts.ModalAquaviario

    ' Waterway modal group (root aquav) of the CT-e 3.00/4.00 modal layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class aquav
        ''' <summary>
        ''' vPrest and vAFRMM are strings, so decimal format is whatever the caller assigns.
        ''' </summary>
        Public Property vPrest As String
        Public Property vAFRMM As String
        Public Property xNavio As String
        ''' <summary>
        ''' Each aquavBalsa is written as a repeated balsa element; a Nothing array writes none.
        ''' </summary>
        <XmlElement("balsa")>
        Public Property balsa As aquavBalsa()
        Public Property nViag As String
        ''' <summary>
        ''' direc is a value type, always written; unassigned, it defaults to N.
        ''' </summary>
        Public Property direc As aquavDirec
        Public Property irin As String
        ''' <summary>
        ''' detCont entries are written as repeated detCont elements with no wrapper.
        ''' </summary>
        <XmlElement("detCont")>
        Public Property detCont As aquavDetCont()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum aquavDirec
        ''' <summary>
        ''' Without XmlEnum, the letters N, L, S and O are written as they stand, and any other
        ''' letter fails on read.
        ''' </summary>
        N
        L
        S
        O
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavBalsa
        Public Property xBalsa As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavDetCont
        Public Property nCont As String
        <XmlElement("lacre")>
        Public Property lacre As aquavDetContLacre()
        ''' <summary>
        ''' infDoc is omitted when Nothing.
        ''' </summary>
        Public Property infDoc As aquavDetContInfDoc
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavDetContLacre
        Public Property nLacre As String
    End Class

    ''' <summary>
    ''' Items may mix both kinds in any order, and that order is kept. An object of any other type
    ''' makes serialization throw.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavDetContInfDoc
        ''' <summary>infNF and infNFe entries, by their run-time type.</summary>
        <XmlElement("infNF", GetType(aquavDetContInfDocInfNF)),
         XmlElement("infNFe", GetType(aquavDetContInfDocInfNFe))>
        Public Property Items As Object()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavDetContInfDocInfNF
        Public Property serie As String
        Public Property nDoc As String
        ''' <summary>
        ''' unidRat appears in both document kinds and is written as assigned.
        ''' </summary>
        Public Property unidRat As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class aquavDetContInfDocInfNFe
        ''' <summary>
        ''' chave is written unchanged.
        ''' </summary>
        Public Property chave As String
        Public Property unidRat As String
    End Class

End Namespace
