' Environment enum for the receipt-query layout, which writes Item1 and Item2 as the texts "1" and
' "2".
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Layouts.ConsReciCTe

    <Serializable(), GeneratedCode("xsd", "4.0.30319.17929"), XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TAmb
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
    End Enum

End Namespace
