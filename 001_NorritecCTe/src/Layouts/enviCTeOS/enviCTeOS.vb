' Plain data holders that XmlSerializer maps to and from XML elements for parts of a CTe-OS
' document: service description and quantity, referenced documents, insurance, modal data,
' substitution data and billing. Every class follows the same pattern: private backing fields,
' public properties whose setters store the value and then raise PropertyChanged with the
' property's name, and a shared RaisePropertyChanged helper per class. Classes nest by holding
' each other as property values, for example InfServico holds an InfQ, InfCteSub may hold a
' TomaICMS, which may hold a RefNF, and Cobr holds one fat and an array of dup. Where one slot can
' be written as several element names, a value property is paired with an enum property that tells
' the serializer which name to use. No property validates or formats its value, so callers must
' supply text already in the form the XML requires.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml
Imports System.Xml.Serialization

Namespace Layouts.enviCTeOS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfServico
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Left as Nothing, XmlSerializer omits the xDescServ element entirely rather than writing
        ''' an empty one.
        ''' </summary>
        Private xDescServField As String
        
        ''' <summary>
        ''' Holds the nested quantity object; when it is Nothing, no infQ child is written.
        ''' </summary>
        Private infQField As TCTeOSInfCteInfCTeNormInfServicoInfQ
        
        ''' <summary>
        ''' The setter has no equality check, so assigning the same value again still raises
        ''' PropertyChanged.
        ''' </summary>
        Public Property xDescServ() As String
            Get
                Return Me.xDescServField
            End Get
            Set
                Me.xDescServField = value
                ' The string passed here must match the property name exactly, or listeners bound
                ' by name will not see the change.
                Me.RaisePropertyChanged("xDescServ")
            End Set
        End Property
        
        Public Property infQ() As TCTeOSInfCteInfCTeNormInfServicoInfQ
            Get
                Return Me.infQField
            End Get
            Set
                Me.infQField = value
                Me.RaisePropertyChanged("infQ")
            End Set
        End Property
        
        ''' <summary>
        ''' In VB the event is backed by an implicit field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first, so a handler removed on another thread
            ' after the Nothing test cannot leave the call below invoking Nothing.
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the event field is Nothing, and the method then does nothing.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfServicoInfQ
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept as a string, so the quantity's decimal separator and precision are whatever the
        ''' caller puts here; the serializer writes the text unchanged.
        ''' </summary>
        Private qCargaField As String
        
        Public Property qCarga() As String
            Get
                Return Me.qCargaField
            End Get
            Set
                Me.qCargaField = value
                Me.RaisePropertyChanged("qCarga")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfDocRef
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Parallel to itemsElementNameField: entry i of this array is written under the element
        ''' named by entry i of the other array, so both arrays must have the same length and order.
        ''' </summary>
        Private itemsField() As String
        
        ''' <summary>
        ''' Each entry picks the element name for the Items entry at the same index; for example,
        ''' Items = {"123", "1"} paired with the members for nDoc and serie writes
        ''' &lt;nDoc&gt;123&lt;/nDoc&gt; then &lt;serie&gt;1&lt;/serie&gt;.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType
        
        ''' <summary>
        ''' All six candidate elements map to String, so the runtime type cannot tell them apart;
        ''' XmlChoiceIdentifier makes the serializer take the name from ItemsElementName instead.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("chBPe", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("dEmi", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("nDoc", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("serie", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("subserie", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("vDoc", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As String()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
                Me.RaisePropertyChanged("Items")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this array from being written as an element of its own; it only steers
        ''' how Items is named.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
                Me.RaisePropertyChanged("ItemsElementName")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormSeg
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nested object for the insurance responsible party; Nothing omits that child element.
        ''' </summary>
        Private respSegField As TCTeOSInfCteInfCTeNormSegRespSeg
        
        ''' <summary>
        ''' Free text, stored and written exactly as given.
        ''' </summary>
        Private xSegField As String
        
        ''' <summary>
        ''' Kept as text, so leading zeros or separators in the policy number are preserved.
        ''' </summary>
        Private nApolField As String
        
        ''' <summary>
        ''' Replacing the object raises PropertyChanged here, but later edits inside the nested
        ''' object raise only that object's own event.
        ''' </summary>
        Public Property respSeg() As TCTeOSInfCteInfCTeNormSegRespSeg
            Get
                Return Me.respSegField
            End Get
            Set
                Me.respSegField = value
                Me.RaisePropertyChanged("respSeg")
            End Set
        End Property
        
        Public Property xSeg() As String
            Get
                Return Me.xSegField
            End Get
            Set
                Me.xSegField = value
                Me.RaisePropertyChanged("xSeg")
            End Set
        End Property
        
        Public Property nApol() As String
            Get
                Return Me.nApolField
            End Get
            Set
                Me.nApolField = value
                Me.RaisePropertyChanged("nApol")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfModal
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlAnyElement lets this property carry modal-specific content as raw XML, so the shape
        ''' of that content is not checked by this class.
        ''' </summary>
        Private anyField As System.Xml.XmlElement
        
        ''' <summary>
        ''' Serialized as an XML attribute on this element, not as a child element.
        ''' </summary>
        Private versaoModalField As String
        
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlElement
            Get
                ' Returns the same XmlElement instance that is stored, so changes made to it
                ' through this getter raise no PropertyChanged.
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
                Me.RaisePropertyChanged("Any")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute puts versaoModal on the element itself; Nothing omits the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versaoModal() As String
            Get
                Return Me.versaoModalField
            End Get
            Set
                Me.versaoModalField = value
                Me.RaisePropertyChanged("versaoModal")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfCteSub
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Key text is stored unchanged; its length and digits are not checked here.
        ''' </summary>
        Private chCteField As String
        
        ''' <summary>
        ''' Holds either a String or a TomaICMS object; because the two candidate types differ, the
        ''' runtime type alone chooses the element name, so no identifier property is needed.
        ''' </summary>
        Private itemField As Object
        
        Public Property chCte() As String
            Get
                Return Me.chCteField
            End Get
            Set
                Me.chCteField = value
                Me.RaisePropertyChanged("chCte")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: assigning a String writes &lt;refCteAnu&gt;, assigning a TomaICMS instance
        ''' writes &lt;tomaICMS&gt;; Nothing writes neither.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("refCteAnu", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("tomaICMS", GetType(TCTeOSInfCteInfCTeNormInfCteSubTomaICMS))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfCteSubTomaICMS
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a String for refCte or refNFe, or a RefNF object for refNF; the value must agree
        ''' with ItemElementName.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' Being an enum, this field is never Nothing and starts at the enum's zero value, so it
        ''' should be set every time Item is set.
        ''' </summary>
        Private itemElementNameField As ItemChoiceType2
        
        ''' <summary>
        ''' refCte and refNFe both map to String, so XmlChoiceIdentifier is needed to say which name
        ''' a string is written under; a RefNF object must be paired with the refNF member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("refCte", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("refNF", GetType(TCTeOSInfCteInfCTeNormInfCteSubTomaICMSRefNF)),  _
         System.Xml.Serialization.XmlElementAttribute("refNFe", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        ''' <summary>
        ''' Not serialized itself; it only directs how Item is named.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType2
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormInfCteSubTomaICMSRefNF
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds either the CNPJ or the CPF text; both are strings, so ItemElementName alone
        ''' decides which element name appears.
        ''' </summary>
        Private itemField As String
        
        ''' <summary>
        ''' Starts at the enum's zero value, so a CPF stored in Item is written as whichever name
        ''' that zero member stands for unless this is set too.
        ''' </summary>
        Private itemElementNameField As ItemChoiceType1
        
        ''' <summary>
        ''' A value-type enum cannot be Nothing, so an unassigned mod is still written, holding the
        ''' enum's zero value.
        ''' </summary>
        Private modField As TModDoc
        
        Private serieField As String
        
        Private subserieField As String
        
        Private nroField As String
        
        ''' <summary>
        ''' Amount kept as text; no rounding or decimal formatting is applied before serialization.
        ''' </summary>
        Private valorField As String
        
        ''' <summary>
        ''' Date kept as text, so its format is entirely up to the caller.
        ''' </summary>
        Private dEmiField As String
        
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType1
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property
        
        ''' <summary>
        ''' Brackets are needed because Mod is a VB keyword; the notification name below stays "mod"
        ''' to match the serialized element.
        ''' </summary>
        Public Property [mod]() As TModDoc
            Get
                Return Me.modField
            End Get
            Set
                Me.modField = value
                Me.RaisePropertyChanged("mod")
            End Set
        End Property
        
        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
                Me.RaisePropertyChanged("serie")
            End Set
        End Property
        
        Public Property subserie() As String
            Get
                Return Me.subserieField
            End Get
            Set
                Me.subserieField = value
                Me.RaisePropertyChanged("subserie")
            End Set
        End Property
        
        Public Property nro() As String
            Get
                Return Me.nroField
            End Get
            Set
                Me.nroField = value
                Me.RaisePropertyChanged("nro")
            End Set
        End Property
        
        Public Property valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
                Me.RaisePropertyChanged("valor")
            End Set
        End Property
        
        Public Property dEmi() As String
            Get
                Return Me.dEmiField
            End Get
            Set
                Me.dEmiField = value
                Me.RaisePropertyChanged("dEmi")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCTeNormCobr
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single invoice object; Nothing omits the fat element.
        ''' </summary>
        Private fatField As TCTeOSInfCteInfCTeNormCobrFat
        
        ''' <summary>
        ''' Array of installments; both Nothing and an empty array write no dup elements.
        ''' </summary>
        Private dupField() As TCTeOSInfCteInfCTeNormCobrDup
        
        Public Property fat() As TCTeOSInfCteInfCTeNormCobrFat
            Get
                Return Me.fatField
            End Get
            Set
                Me.fatField = value
                Me.RaisePropertyChanged("fat")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array makes each entry a repeated &lt;dup&gt; element directly under
        ''' this one, with no wrapping list element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dup")>  _
        Public Property dup() As TCTeOSInfCteInfCTeNormCobrDup()
            Get
                ' Returns the stored array itself, so replacing an entry in it raises no
                ' PropertyChanged; only assigning a new array does.
                Return Me.dupField
            End Get
            Set
                Me.dupField = value
                Me.RaisePropertyChanged("dup")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same delegate copy-then-test pattern as in the other classes, so raising with no
        ''' subscribers is a no-op.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
