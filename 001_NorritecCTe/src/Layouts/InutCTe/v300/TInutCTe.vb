Imports System.Xml.Serialization

Namespace Layouts.InutCTe.v300

    ' Request to void a range of CT-e numbers (root inutCTe) of the CT-e 3.00 layout.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     XmlRoot("inutCTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)>
    Public Class TInutCTe
        ''' <summary>
        ''' infInut holds every field of the request; versao is an attribute of inutCTe.
        ''' </summary>
        Public Property infInut As TInutCTeInfInut
        <XmlAttribute()>
        Public Property versao As String
    End Class

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TInutCTeInfInut
        ''' <summary>
        ''' tpAmb, cUF and mod come from the CT-e V400 enums. Being value types, they are always
        ''' written, using their first member when unassigned.
        ''' </summary>
        Public Property tpAmb As Global.Norritec.CTe.Layouts.CTe.V400.TAmb
        Public Property xServ As String
        Public Property cUF As Global.Norritec.CTe.Layouts.CTe.V400.TCodUfIBGE
        ''' <summary>
        ''' ano, CNPJ, serie and the range bounds are plain strings, so leading zeros and lengths go
        ''' out exactly as assigned.
        ''' </summary>
        Public Property ano As String
        Public Property CNPJ As String
        ''' <summary>Item57 (0) or Item67 (1); the caller assigns the number.</summary>
        Public Property [mod] As Global.Norritec.CTe.Layouts.CTe.V400.TModCT
        Public Property serie As String
        ''' <summary>
        ''' nCTIni and nCTFin are independent strings; nothing here relates one to the other.
        ''' </summary>
        Public Property nCTIni As String
        Public Property nCTFin As String
        Public Property xJust As String
        ''' <summary>
        ''' Id is serialized as an xs:ID attribute of infInut.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

End Namespace
