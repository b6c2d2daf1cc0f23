Imports System.Xml.Serialization

Namespace Layouts.procCTe

    ' The two types procCTe.Designer.vb refers to but does not hold.

    ''' <summary>Selects the CNPJ or CPF element of TCTeInfCteAutXML.Item.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum ItemChoiceType7
        CNPJ
        CPF
    End Enum

    ''' <summary>The RSA public key (modulus and exponent) of the PAA signature.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class TRSAKeyValueType
        <XmlElement(DataType:="base64Binary")>
        Public Property Modulus As Byte()
        <XmlElement(DataType:="base64Binary")>
        Public Property Exponent As Byte()
    End Class

End Namespace
