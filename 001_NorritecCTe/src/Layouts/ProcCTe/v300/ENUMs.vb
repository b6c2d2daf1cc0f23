Imports System.Xml.Serialization

Namespace Layouts.ProcCTe.v300

''' <summary>
''' ItemChoiceType has two members, CNPJ and CPF, and neither carries an XmlEnum attribute.
''' XmlSerializer therefore reads and writes each value as the member's own name, unlike enums such
''' as TAmb further down, whose members map to codes like "1" and "2". Renaming a member changes the
''' text the serializer expects, so existing XML would no longer match. IncludeInSchema:=false keeps
''' this enum out of any schema exported from these types. The Namespace setting places it in the
''' same XML namespace as the other types in this file.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType1
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType2
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType3
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType4
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType5
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType6
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType7
    
    '<remarks/>
    refCte
    
    '<remarks/>
    refNF
    
    '<remarks/>
    refNFe
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
Public Enum ItemChoiceType8
    
    '<remarks/>
    CNPJ
    
    '<remarks/>
    CPF
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TAmb
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteComplEntregaComDataTpPer
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("3")>  _
    Item3
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteComplEntregaComHoraTpHor
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("3")>  _
    Item3
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeIndIEToma
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("9")>  _
    Item9
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeRetira
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeToma3Toma
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("3")>  _
    Item3
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeTpEmis
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("4")>  _
    Item4
    
    '<remarks/>
    <XmlEnum("5")>  _
    Item5
    
    '<remarks/>
    <XmlEnum("7")>  _
    Item7
    
    '<remarks/>
    <XmlEnum("8")>  _
    Item8
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeTpImp
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteIdeTpServ
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("3")>  _
    Item3
    
    '<remarks/>
    <XmlEnum("4")>  _
    Item4
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc
    
    '<remarks/>
    <XmlEnum("07")>  _
    Item07
    
    '<remarks/>
    <XmlEnum("08")>  _
    Item08
    
    '<remarks/>
    <XmlEnum("09")>  _
    Item09
    
    '<remarks/>
    <XmlEnum("10")>  _
    Item10
    
    '<remarks/>
    <XmlEnum("11")>  _
    Item11
    
    '<remarks/>
    <XmlEnum("12")>  _
    Item12
    
    '<remarks/>
    <XmlEnum("13")>  _
    Item13
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteInfCTeNormInfCargaInfQCUnid
    
    '<remarks/>
    <XmlEnum("00")>  _
    Item00
    
    '<remarks/>
    <XmlEnum("01")>  _
    Item01
    
    '<remarks/>
    <XmlEnum("02")>  _
    Item02
    
    '<remarks/>
    <XmlEnum("03")>  _
    Item03
    
    '<remarks/>
    <XmlEnum("04")>  _
    Item04
    
    '<remarks/>
    <XmlEnum("05")>  _
    Item05
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc
    
    '<remarks/>
    <XmlEnum("00")>  _
    Item00
    
    '<remarks/>
    <XmlEnum("10")>  _
    Item10
    
    '<remarks/>
    <XmlEnum("59")>  _
    Item59
    
    '<remarks/>
    <XmlEnum("65")>  _
    Item65
    
    '<remarks/>
    <XmlEnum("99")>  _
    Item99
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TCodUfIBGE
    
    '<remarks/>
    <XmlEnum("11")>  _
    Item11
    
    '<remarks/>
    <XmlEnum("12")>  _
    Item12
    
    '<remarks/>
    <XmlEnum("13")>  _
    Item13
    
    '<remarks/>
    <XmlEnum("14")>  _
    Item14
    
    '<remarks/>
    <XmlEnum("15")>  _
    Item15
    
    '<remarks/>
    <XmlEnum("16")>  _
    Item16
    
    '<remarks/>
    <XmlEnum("17")>  _
    Item17
    
    '<remarks/>
    <XmlEnum("21")>  _
    Item21
    
    '<remarks/>
    <XmlEnum("22")>  _
    Item22
    
    '<remarks/>
    <XmlEnum("23")>  _
    Item23
    
    '<remarks/>
    <XmlEnum("24")>  _
    Item24
    
    '<remarks/>
    <XmlEnum("25")>  _
    Item25
    
    '<remarks/>
    <XmlEnum("26")>  _
    Item26
    
    '<remarks/>
    <XmlEnum("27")>  _
    Item27
    
    '<remarks/>
    <XmlEnum("28")>  _
    Item28
    
    '<remarks/>
    <XmlEnum("29")>  _
    Item29
    
    '<remarks/>
    <XmlEnum("31")>  _
    Item31
    
    '<remarks/>
    <XmlEnum("32")>  _
    Item32
    
    '<remarks/>
    <XmlEnum("33")>  _
    Item33
    
    '<remarks/>
    <XmlEnum("35")>  _
    Item35
    
    '<remarks/>
    <XmlEnum("41")>  _
    Item41
    
    '<remarks/>
    <XmlEnum("42")>  _
    Item42
    
    '<remarks/>
    <XmlEnum("43")>  _
    Item43
    
    '<remarks/>
    <XmlEnum("50")>  _
    Item50
    
    '<remarks/>
    <XmlEnum("51")>  _
    Item51
    
    '<remarks/>
    <XmlEnum("52")>  _
    Item52
    
    '<remarks/>
    <XmlEnum("53")>  _
    Item53
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TFinCTe
    
    '<remarks/>
    <XmlEnum("0")>  _
    Item0
    
    '<remarks/>
    <XmlEnum("1")>  _
    Item1
    
    '<remarks/>
    <XmlEnum("2")>  _
    Item2
    
    '<remarks/>
    <XmlEnum("3")>  _
    Item3
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
Public Enum TImpICMS45CST
    
    '<remarks/>
    <XmlEnum("40")>  _
    Item40
    
    '<remarks/>
    <XmlEnum("41")>  _
    Item41
    
    '<remarks/>
    <XmlEnum("51")>  _
    Item51
End Enum

End Namespace
