' Declares three enums that XmlSerializer maps to fixed text codes in the CT-e namespace for the
' rail modal. Each member's XmlEnumAttribute sets the exact text that is written and read, so
' neither the member name nor its integer value appears in the XML.
Namespace Layouts.ModalFerroviario

''' <summary>
''' Members have no explicit values, so their integers run from 0 to 3 and happen to match the codes
''' here. In the two enums below, Item1 is integer 0 yet writes "1", so converting between an XML
''' code and a number must go through the attribute, not the enum's value. Text outside the listed
''' codes makes deserialization fail.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum ferrovTpTraf
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>  _
    Item0
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    Item1
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    Item2
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("3")>  _
    Item3
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum ferrovTrafMutFerrEmi
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    Item1
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    Item2
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum ferrovTrafMutRespFat
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    Item1
    
    '<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    Item2
End Enum

End Namespace
