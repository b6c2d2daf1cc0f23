#Region "xsd, Version=4.6.1055.0, Type=Norritec.CTe.Layouts.v300.TRetConsSitCTeProtCTeVersao"

Namespace Layouts.v300
    ''' <summary>
    '''Versão do leiaute
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")> _
    Public Enum TRetConsSitCTeProtCTeVersao

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1.03")> _
        Item103

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1.04")> _
        Item104

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("2.00")> _
        Item200

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("3.00")> _
        Item300
    End Enum

End Namespace
#End Region

#Region "xsd, Version=4.6.1055.0, Type=Norritec.CTe.Layouts.v300.TRetConsSitCTeRetCancCTeVersao"

Namespace Layouts.v300
    ''' <summary>
    '''Versão do leiaute
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")> _
    Public Enum TRetConsSitCTeRetCancCTeVersao

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1.03")> _
        Item103

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1.04")> _
        Item104
    End Enum

End Namespace

#End Region
