' Holds several parts of one document as plain classes that XmlSerializer maps to and from XML
' elements in the namespace named on each XmlType attribute. Each class keeps one private field
' per property. Each setter stores the value and then raises PropertyChanged with the property's
' name, so bound views and other listeners see every change. Parent objects reach children through
' properties: TCTeInfCteVPrest holds an array of TCTeInfCteVPrestComp, and the party classes hold
' address objects of type TEndeEmi or TEndereco. Four party classes write one string under either
' a CNPJ or a CPF element, and a companion enum property chooses which one. Amounts and codes are
' kept as String, so the serializer copies their text to and from XML unchanged.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Layouts.ProcCTe.v300

    ''' <summary>
    ''' AnonymousType:=True keeps this class from being emitted as a named schema type, so its
    ''' element name comes from the parent property that holds it. DebuggerStepThrough makes the
    ''' debugger step over these accessors when stepping through code.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteEmit
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' The identifier here is a plain property, unlike in the other party classes, so it is
        ''' always written under a CNPJ element. A CPF element in the input has no property to land
        ''' in.
        ''' </summary>
        Private cNPJField As String

        Private ieField As String

        Private iESTField As String

        Private xNomeField As String

        Private xFantField As String

        ''' <summary>
        ''' TEndeEmi is a separate type from the TEndereco used by the other party classes, so an
        ''' address object from one of them cannot be assigned here without copying its values.
        ''' </summary>
        Private enderEmitField As TEndeEmi

        ''' <summary>
        ''' XmlSerializer writes these properties as child elements in the order they are declared,
        ''' CNPJ first and enderEmit last. Moving a declaration moves its element in the output.
        ''' </summary>
        Public Property CNPJ As String
            Get
                Return Me.cNPJField
            End Get
            Set(value As String)
                ' There is no equality check, so assigning the value the field already holds still
                ' raises PropertyChanged.
                Me.cNPJField = value
                Me.RaisePropertyChanged("CNPJ")
            End Set
        End Property

        Public Property IE As String
            Get
                Return Me.ieField
            End Get
            Set(value As String)
                Me.ieField = value
                Me.RaisePropertyChanged("IE")
            End Set
        End Property

        Public Property IEST As String
            Get
                Return Me.iESTField
            End Get
            Set(value As String)
                Me.iESTField = value
                Me.RaisePropertyChanged("IEST")
            End Set
        End Property

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        Public Property xFant As String
            Get
                Return Me.xFantField
            End Get
            Set(value As String)
                Me.xFantField = value
                Me.RaisePropertyChanged("xFant")
            End Set
        End Property

        Public Property enderEmit As TEndeEmi
            Get
                Return Me.enderEmitField
            End Get
            Set(value As TEndeEmi)
                Me.enderEmitField = value
                Me.RaisePropertyChanged("enderEmit")
            End Set
        End Property

        ''' <summary>
        ''' Listeners attach per instance. Replacing a child object such as enderEmit raises the
        ''' event on this object only, and handlers attached to the old child stay attached to it.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived class can raise notifications for properties it adds.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters also run without
            ' listeners. The string must match the property name exactly, because listeners use it
            ' to decide which value to re-read; renaming a property means changing its string in
            ' the setter too.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteRem
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' Holds the identifier text. The element name it is written under is kept separately in
        ''' itemElementNameField.
        ''' </summary>
        Private itemField As String

        ''' <summary>
        ''' Stays at the enum's zero value until assigned. An object built in code and serialized
        ''' without setting ItemElementName therefore writes Item under whichever element that zero
        ''' value names.
        ''' </summary>
        Private itemElementNameField As ItemChoiceType1

        Private ieField As String

        Private xNomeField As String

        Private xFantField As String

        Private foneField As String

        Private enderRemeField As TEndereco

        ''' <summary>
        ''' XmlSerializer leaves out an element whose string or object property is Nothing, so unset
        ''' optional values such as email, fone or xFant produce no element at all.
        ''' </summary>
        Private emailField As String

        ''' <summary>
        ''' Both elements carry String, so the type alone cannot tell the serializer which name to
        ''' use, and XmlChoiceIdentifier sends it to ItemElementName. When writing, the serializer
        ''' reads ItemElementName to pick CNPJ or CPF. When reading, it fills Item with the
        ''' element's text and sets ItemElementName to the element it found. For example, Item set
        ''' to a digit string with ItemElementName set to the CPF member yields a CPF element
        ''' holding those digits.
        ''' </summary>
        <XmlElementAttribute("CNPJ", GetType(String)), _
         XmlElementAttribute("CPF", GetType(String)), _
         XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item As String
            Get
                Return Me.itemField
            End Get
            Set(value As String)
                ' Setting Item and ItemElementName raises two separate events. A listener handling
                ' the first event still sees the old element name paired with the new text.
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the enum from being written as an element of its own; it only steers
        ''' Item. The serializer requires the enum's members to match the element names CNPJ and
        ''' CPF.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property ItemElementName As ItemChoiceType1
            Get
                Return Me.itemElementNameField
            End Get
            Set(value As ItemChoiceType1)
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Property IE As String
            Get
                Return Me.ieField
            End Get
            Set(value As String)
                Me.ieField = value
                Me.RaisePropertyChanged("IE")
            End Set
        End Property

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        Public Property xFant As String
            Get
                Return Me.xFantField
            End Get
            Set(value As String)
                Me.xFantField = value
                Me.RaisePropertyChanged("xFant")
            End Set
        End Property

        Public Property fone As String
            Get
                Return Me.foneField
            End Get
            Set(value As String)
                Me.foneField = value
                Me.RaisePropertyChanged("fone")
            End Set
        End Property

        Public Property enderReme As TEndereco
            Get
                Return Me.enderRemeField
            End Get
            Set(value As TEndereco)
                Me.enderRemeField = value
                Me.RaisePropertyChanged("enderReme")
            End Set
        End Property

        Public Property email As String
            Get
                Return Me.emailField
            End Get
            Set(value As String)
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Follows the same choice pattern as TCTeInfCteRem, but with its own enum ItemChoiceType2 and
    ''' without xFant. The four choice enums are distinct types, so each class's ItemElementName
    ''' takes only its own enum.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteExped
        Implements INotifyPropertyChanged

        Private itemField As String

        Private itemElementNameField As ItemChoiceType2

        Private ieField As String

        Private xNomeField As String

        Private foneField As String

        Private enderExpedField As TEndereco

        Private emailField As String

        ''' <summary>
        ''' Works like the choice in TCTeInfCteRem: ItemElementName decides whether this text goes
        ''' out as CNPJ or CPF, and reading sets it back from the element found.
        ''' </summary>
        <XmlElementAttribute("CNPJ", GetType(String)), _
         XmlElementAttribute("CPF", GetType(String)), _
         XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item As String
            Get
                Return Me.itemField
            End Get
            Set(value As String)
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property ItemElementName As ItemChoiceType2
            Get
                Return Me.itemElementNameField
            End Get
            Set(value As ItemChoiceType2)
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Property IE As String
            Get
                Return Me.ieField
            End Get
            Set(value As String)
                Me.ieField = value
                Me.RaisePropertyChanged("IE")
            End Set
        End Property

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        Public Property fone As String
            Get
                Return Me.foneField
            End Get
            Set(value As String)
                Me.foneField = value
                Me.RaisePropertyChanged("fone")
            End Set
        End Property

        ''' <summary>
        ''' The element is named enderExped after this property. The TEndereco inside it has the
        ''' same shape as the address objects in the other party classes that use that type.
        ''' </summary>
        Public Property enderExped As TEndereco
            Get
                Return Me.enderExpedField
            End Get
            Set(value As TEndereco)
                Me.enderExpedField = value
                Me.RaisePropertyChanged("enderExped")
            End Set
        End Property

        Public Property email As String
            Get
                Return Me.emailField
            End Get
            Set(value As String)
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Same layout as TCTeInfCteExped, with ItemChoiceType3 steering the CNPJ or CPF element and
    ''' enderReceb holding the address.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteReceb
        Implements INotifyPropertyChanged

        Private itemField As String

        Private itemElementNameField As ItemChoiceType3

        Private ieField As String

        Private xNomeField As String

        Private foneField As String

        Private enderRecebField As TEndereco

        Private emailField As String

        ''' <summary>
        ''' If only Item is assigned, ItemElementName keeps the zero value of ItemChoiceType3, and
        ''' that value decides the element name on output.
        ''' </summary>
        <XmlElementAttribute("CNPJ", GetType(String)), _
         XmlElementAttribute("CPF", GetType(String)), _
         XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item As String
            Get
                Return Me.itemField
            End Get
            Set(value As String)
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property ItemElementName As ItemChoiceType3
            Get
                Return Me.itemElementNameField
            End Get
            Set(value As ItemChoiceType3)
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Property IE As String
            Get
                Return Me.ieField
            End Get
            Set(value As String)
                Me.ieField = value
                Me.RaisePropertyChanged("IE")
            End Set
        End Property

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        Public Property fone As String
            Get
                Return Me.foneField
            End Get
            Set(value As String)
                Me.foneField = value
                Me.RaisePropertyChanged("fone")
            End Set
        End Property

        Public Property enderReceb As TEndereco
            Get
                Return Me.enderRecebField
            End Get
            Set(value As TEndereco)
                Me.enderRecebField = value
                Me.RaisePropertyChanged("enderReceb")
            End Set
        End Property

        Public Property email As String
            Get
                Return Me.emailField
            End Get
            Set(value As String)
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Same choice pattern as the other party classes, using ItemChoiceType4, plus an ISUF text
    ''' property declared between fone and enderDest.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteDest
        Implements INotifyPropertyChanged

        Private itemField As String

        Private itemElementNameField As ItemChoiceType4

        Private ieField As String

        Private xNomeField As String

        Private foneField As String

        Private iSUFField As String

        Private enderDestField As TEndereco

        Private emailField As String

        ''' <summary>
        ''' The choice between CNPJ and CPF for this object is carried by ItemElementName below.
        ''' Copying Item from another party object without also setting ItemElementName can change
        ''' the element name on output.
        ''' </summary>
        <XmlElementAttribute("CNPJ", GetType(String)), _
         XmlElementAttribute("CPF", GetType(String)), _
         XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item As String
            Get
                Return Me.itemField
            End Get
            Set(value As String)
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property ItemElementName As ItemChoiceType4
            Get
                Return Me.itemElementNameField
            End Get
            Set(value As ItemChoiceType4)
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Property IE As String
            Get
                Return Me.ieField
            End Get
            Set(value As String)
                Me.ieField = value
                Me.RaisePropertyChanged("IE")
            End Set
        End Property

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        Public Property fone As String
            Get
                Return Me.foneField
            End Get
            Set(value As String)
                Me.foneField = value
                Me.RaisePropertyChanged("fone")
            End Set
        End Property

        ''' <summary>
        ''' Written after fone and before enderDest because of its declaration position. Leaving it
        ''' Nothing drops the element.
        ''' </summary>
        Public Property ISUF As String
            Get
                Return Me.iSUFField
            End Get
            Set(value As String)
                Me.iSUFField = value
                Me.RaisePropertyChanged("ISUF")
            End Set
        End Property

        Public Property enderDest As TEndereco
            Get
                Return Me.enderDestField
            End Get
            Set(value As TEndereco)
                Me.enderDestField = value
                Me.RaisePropertyChanged("enderDest")
            End Set
        End Property

        Public Property email As String
            Get
                Return Me.emailField
            End Get
            Set(value As String)
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Totals are kept as text: vTPrest and vRec are written exactly as assigned, so the caller
    ''' must format them before setting. No sum is computed here, and vTPrest is independent of the
    ''' Comp entries. For example, a number formatted under a culture that uses a comma decimal
    ''' separator is written with that comma.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteVPrest
        Implements INotifyPropertyChanged

        Private vTPrestField As String

        Private vRecField As String

        ''' <summary>
        ''' Holds the entries of Comp in order. The order of this array is the order of the Comp
        ''' elements in the output.
        ''' </summary>
        Private compField() As TCTeInfCteVPrestComp

        Public Property vTPrest As String
            Get
                Return Me.vTPrestField
            End Get
            Set(value As String)
                Me.vTPrestField = value
                Me.RaisePropertyChanged("vTPrest")
            End Set
        End Property

        Public Property vRec As String
            Get
                Return Me.vRecField
            End Get
            Set(value As String)
                Me.vRecField = value
                Me.RaisePropertyChanged("vRec")
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array writes each entry as a repeated Comp element directly under this
        ''' object's element, with no wrapping element. Two entries give two sibling Comp elements,
        ''' and Nothing gives none.
        ''' </summary>
        <XmlElementAttribute("Comp")>
        Public Property Comp As TCTeInfCteVPrestComp()
            Get
                ' Returns the stored array itself. Changing an entry's members raises events on
                ' that entry only, and this object reports Comp only when a whole array is
                ' assigned through the setter.
                Return Me.compField
            End Get
            Set(value As TCTeInfCteVPrestComp())
                Me.compField = value
                Me.RaisePropertyChanged("Comp")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Each instance is one entry of TCTeInfCteVPrest.Comp and appears as one Comp element
    ''' containing xNome and then vComp.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteVPrestComp
        Implements INotifyPropertyChanged

        Private xNomeField As String

        Private vCompField As String

        Public Property xNome As String
            Get
                Return Me.xNomeField
            End Get
            Set(value As String)
                Me.xNomeField = value
                Me.RaisePropertyChanged("xNome")
            End Set
        End Property

        ''' <summary>
        ''' Text copied unchanged to and from the element, with no numeric parsing or range check.
        ''' </summary>
        Public Property vComp As String
            Get
                Return Me.vCompField
            End Get
            Set(value As String)
                Me.vCompField = value
                Me.RaisePropertyChanged("vComp")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' ICMS and ICMSUFFim are written as nested elements named after their properties, and vTotTrib
    ''' and infAdFisco are text copied as is. Leaving ICMSUFFim as Nothing omits its element
    ''' entirely.
    ''' </summary>
    <Serializable()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    <GeneratedCodeAttribute("xsd", "2.0.50727.42")>
    <DebuggerStepThroughAttribute()>
    Public Class TCTeInfCteImp
        Implements INotifyPropertyChanged

        Private iCMSField As TImp

        Private vTotTribField As String

        Private infAdFiscoField As String

        Private iCMSUFFimField As TCTeInfCteImpICMSUFFim

        ''' <summary>
        ''' Replacing the TImp object raises ICMS here. Changes made inside the TImp object do not
        ''' raise an event on this class.
        ''' </summary>
        Public Property ICMS As TImp
            Get
                Return Me.iCMSField
            End Get
            Set(value As TImp)
                Me.iCMSField = value
                Me.RaisePropertyChanged("ICMS")
            End Set
        End Property

        Public Property vTotTrib As String
            Get
                Return Me.vTotTribField
            End Get
            Set(value As String)
                Me.vTotTribField = value
                Me.RaisePropertyChanged("vTotTrib")
            End Set
        End Property

        Public Property infAdFisco As String
            Get
                Return Me.infAdFiscoField
            End Get
            Set(value As String)
                Me.infAdFiscoField = value
                Me.RaisePropertyChanged("infAdFisco")
            End Set
        End Property

        ''' <summary>
        ''' Declared last, so its element follows vTotTrib and infAdFisco in the output.
        ''' </summary>
        Public Property ICMSUFFim As TCTeInfCteImpICMSUFFim
            Get
                Return Me.iCMSUFFimField
            End Get
            Set(value As TCTeInfCteImpICMSUFFim)
                Me.iCMSUFFimField = value
                Me.RaisePropertyChanged("ICMSUFFim")
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Shared by all four setters of this class; each passes its own property name, which
        ''' listeners use to tell the changes apart.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
