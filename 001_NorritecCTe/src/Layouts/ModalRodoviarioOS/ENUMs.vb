' Declares enums for the ModalRodoviarioOS layouts in the CT-e namespace. Three of them are
' choice-style enums whose member names serve directly as serialized names, and two are coded
' enums whose XmlEnum text runs from "0" to "2". The Imports allows the short XmlEnum form, which
' is the same attribute as the fully qualified one used elsewhere.
Imports System.Xml.Serialization

Namespace Layouts.ModalRodoviarioOS

''' <summary>
''' Without an XmlEnumAttribute, XmlSerializer uses a member's own name, so NroRegEstadual, TAF,
''' CNPJ and CPF must match the serialized names exactly, and renaming one changes what it maps to.
''' IncludeInSchema:=false keeps these enums out of generated schemas. Item1ChoiceType and
''' ItemChoiceType have identical members but remain distinct types, so neither can stand in for the
''' other.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum Item1ChoiceType
    
    '<remarks/>
    NroRegEstadual
    
    '<remarks/>
    TAF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType
    
    '<remarks/>
    NroRegEstadual
    
    '<remarks/>
    TAF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType1
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum rodoOSInfFretamentoTpFretamento
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum rodoOSVeicPropTpProp
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
End Enum

End Namespace
