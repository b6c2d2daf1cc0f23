Imports System.Xml.Serialization

Namespace Layouts.ModalRodoviario

    ' Road modal group (root rodo) of the CT-e 3.00/4.00 modal layout.

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class rodo
        Public Property RNTRC As String
        ''' <summary>
        ''' Each rodoOcc is written as its own occ element; Nothing writes none.
        ''' </summary>
        <XmlElement("occ")>
        Public Property occ As rodoOcc()
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoOcc
        Public Property serie As String
        Public Property nOcc As String
        Public Property dEmi As String
        ''' <summary>
        ''' emiOcc is omitted when Nothing.
        ''' </summary>
        Public Property emiOcc As rodoOccEmiOcc
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoOccEmiOcc
        Public Property CNPJ As String
        ''' <summary>
        ''' The brackets let the VB keyword CInt serve as a property name, written as cInt.
        ''' </summary>
        Public Property [cInt] As String
        Public Property IE As String
        ''' <summary>
        ''' UF uses the CT-e V400 TUF and, as a value type, is always serialized.
        ''' </summary>
        Public Property UF As Global.Norritec.CTe.Layouts.CTe.V400.TUF
        Public Property fone As String
    End Class

End Namespace
