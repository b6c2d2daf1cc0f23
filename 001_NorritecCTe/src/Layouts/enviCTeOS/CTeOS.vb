Option Explicit On
Option Strict On

Namespace Layouts.enviCTeOS

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCteAnu
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for chCte. The key text is kept exactly as given, with no length or format
        ''' check when it is set.
        ''' </summary>
        Private chCteField As String

        ''' <summary>
        ''' dEmi is held as a String, so the XML text is whatever the caller formats. No date
        ''' parsing or conversion happens anywhere in this class.
        ''' </summary>
        Private dEmiField As String

        '''<remarks/>
        Public Property chCte() As String
            Get
                Return Me.chCteField
            End Get
            Set(ByVal value As String)
                ' The field is assigned before the event fires, so a handler that reads chCte
                ' during the notification already sees the new value.
                Me.chCteField = value
                ' The literal must match the property name exactly. Observers look properties up
                ' by this string, so renaming the property also means changing this text.
                Me.RaisePropertyChanged("chCte")
            End Set
        End Property

        '''<remarks/>
        Public Property dEmi() As String
            Get
                Return Me.dEmiField
            End Get
            Set(ByVal value As String)
                Me.dEmiField = value
                Me.RaisePropertyChanged("dEmi")
            End Set
        End Property

        ''' <summary>
        ''' Declaring the event makes Visual Basic create the hidden PropertyChangedEvent delegate
        ''' field that RaisePropertyChanged reads below.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Called by every setter in this class. It is Protected, so subclasses can raise
        ''' notifications for members they add.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. A handler removed on another thread between
            ' the null test and the call then cannot cause a NullReferenceException.
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate field is Nothing, and the method returns without
            ' doing anything.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread. An exception thrown by a
                ' handler leaves the setter after the field has already changed.
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteInfCteComp
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The property is spelled chCTe here but chCte in TCTeOSInfCteInfCteAnu. With no explicit
        ''' element name, each XML element takes the spelling of its own property.
        ''' </summary>
        Private chCTeField As String

        '''<remarks/>
        Public Property chCTe() As String
            Get
                Return Me.chCTeField
            End Get
            Set(ByVal value As String)
                Me.chCTeField = value
                Me.RaisePropertyChanged("chCTe")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same helper as in the other classes. Each class has its own event, so a subscriber on a
        ''' parent object is not told when a property of a child object changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCteAutXML
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds only the CNPJ or CPF text. The element name used for it is kept in
        ''' itemElementNameField.
        ''' </summary>
        Private itemField As String

        ''' <summary>
        ''' Tells XmlSerializer which of the two XmlElement names on Item to write. When reading,
        ''' the serializer sets it from the element it actually found.
        ''' </summary>
        Private itemElementNameField As ItemChoiceType3

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As String)
                ' Setting Item does not change the element name. For example, assigning a CPF
                ' number while ItemElementName still selects CNPJ writes that number inside a CNPJ
                ' element, so set both together.
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType3
            Get
                ' XmlIgnore keeps this enum from being written as its own element. It acts only
                ' through the XmlChoiceIdentifier on Item, which finds it by the name
                ' "ItemElementName", so renaming it breaks that link.
                Return Me.itemElementNameField
            End Get
            Set(ByVal value As ItemChoiceType3)
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCTeSupl
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The qrCodCTe text is stored as given. XmlSerializer applies the usual XML escaping for
        ''' characters such as the ampersand when writing it.
        ''' </summary>
        Private qrCodCTeField As String

        '''<remarks/>
        Public Property qrCodCTe() As String
            Get
                Return Me.qrCodCTeField
            End Get
            Set(ByVal value As String)
                Me.qrCodCTeField = value
                Me.RaisePropertyChanged("qrCodCTe")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Raises the event for qrCodCTe changes, using the same local-copy pattern as the other
        ''' classes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace

Namespace Layouts.enviCTeOS

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte"),  _
     Global.System.Xml.Serialization.XmlRootAttribute("CTeOS", Namespace:="http://www.portalfiscal.inf.br/cte", IsNullable:=false)>  _
    Partial Public Class TEnviCTeOS
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Batch identifier, written as the idLote child element. Because it is a String, leading
        ''' zeros survive a round trip.
        ''' </summary>
        Private idLoteField As String

        ''' <summary>
        ''' XmlElement on an array property writes each entry as its own CTe element directly under
        ''' CTeOS, with no wrapping element. Nothing or an empty array writes no CTe elements.
        ''' </summary>
        Private cTeField() As TCTeOS

        ''' <summary>
        ''' The root also has infCte, infCTeSupl and Signature of its own, besides the ones inside
        ''' each CTe entry. Any of them left as Nothing is simply omitted from the output.
        ''' </summary>
        Private infCteField As TCTeOSInfCte

        Private infCTeSuplField As TCTeOSInfCTeSupl

        ''' <summary>
        ''' Serialized in the xmldsig namespace named on the property, not in the cte namespace the
        ''' class itself uses.
        ''' </summary>
        Private signatureField As SignatureType

        ''' <summary>
        ''' Written as the versao attribute of the CTeOS root element. When it is Nothing the
        ''' attribute is left out.
        ''' </summary>
        Private versaoField As String

        '''<remarks/>
        Public Property idLote() As String
            Get
                Return Me.idLoteField
            End Get
            Set(ByVal value As String)
                Me.idLoteField = value
                Me.RaisePropertyChanged("idLote")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("CTe")>  _
        Public Property CTe() As TCTeOS()
            Get
                Return Me.cTeField
            End Get
            Set(ByVal value() As TCTeOS)
                ' Only the array reference is stored. Changing one entry of the array later raises
                ' no PropertyChanged; only assigning a whole new array does.
                Me.cTeField = value
                Me.RaisePropertyChanged("CTe")
            End Set
        End Property

        '''<remarks/>
        Public Property infCte() As TCTeOSInfCte
            Get
                Return Me.infCteField
            End Get
            Set(ByVal value As TCTeOSInfCte)
                Me.infCteField = value
                Me.RaisePropertyChanged("infCte")
            End Set
        End Property

        '''<remarks/>
        Public Property infCTeSupl() As TCTeOSInfCTeSupl
            Get
                Return Me.infCTeSuplField
            End Get
            Set(ByVal value As TCTeOSInfCTeSupl)
                Me.infCTeSuplField = value
                Me.RaisePropertyChanged("infCTeSupl")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As SignatureType)
                ' Replacing the signature object raises the event. Changes made inside the
                ' SignatureType object afterwards are not reported here.
                Me.signatureField = value
                Me.RaisePropertyChanged("Signature")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                ' Element order in the output follows the order in which these properties are
                ' declared, so reordering them can change the XML produced.
                Return Me.versaoField
            End Get
            Set(ByVal value As String)
                Me.versaoField = value
                Me.RaisePropertyChanged("versao")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOS
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' TCTeOS has a named XmlType and no XmlRoot. Inside TEnviCTeOS its element name therefore
        ''' comes from the CTe property, not from the class.
        ''' </summary>
        Private infCteField As TCTeOSInfCte

        ''' <summary>
        ''' Same role as the infCTeSupl at root level, but scoped to this single CTe entry.
        ''' </summary>
        Private infCTeSuplField As TCTeOSInfCTeSupl

        ''' <summary>
        ''' Signature for this entry, written in the xmldsig namespace. It stays absent from the XML
        ''' while it is Nothing.
        ''' </summary>
        Private signatureField As SignatureType

        '''<remarks/>
        Public Property infCte() As TCTeOSInfCte
            Get
                Return Me.infCteField
            End Get
            Set(ByVal value As TCTeOSInfCte)
                Me.infCteField = value
                Me.RaisePropertyChanged("infCte")
            End Set
        End Property

        '''<remarks/>
        Public Property infCTeSupl() As TCTeOSInfCTeSupl
            Get
                Return Me.infCTeSuplField
            End Get
            Set(ByVal value As TCTeOSInfCTeSupl)
                Me.infCTeSuplField = value
                Me.RaisePropertyChanged("infCTeSupl")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As SignatureType)
                Me.signatureField = value
                Me.RaisePropertyChanged("Signature")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Notification helper for TCTeOS. It raises events only for its own three properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeOSInfCte
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Child objects are held by reference. Editing a property of the ide object raises
        ''' PropertyChanged on that object, not on this one.
        ''' </summary>
        Private ideField As TCTeOSInfCteIde

        Private complField As TCTeOSInfCteCompl

        Private emitField As TCTeOSInfCteEmit

        Private tomaField As TCTeOSInfCteToma

        Private vPrestField As TCTeOSInfCteVPrest

        Private impField As TCTeOSInfCteImp

        ''' <summary>
        ''' Typed Object so it can hold any of the three block classes. The serializer picks the
        ''' element name from the value's runtime type.
        ''' </summary>
        Private itemField As Object

        ''' <summary>
        ''' Each entry becomes a separate autXML element with no wrapper. Nothing writes none.
        ''' </summary>
        Private autXMLField() As TCTeOSInfCteAutXML

        ''' <summary>
        ''' Responsible-technician block. It is omitted when Nothing.
        ''' </summary>
        Private infRespTecField As TRespTec

        ''' <summary>
        ''' Version attribute of the infCte element. It is independent of the versao on the root.
        ''' </summary>
        Private versaoField As String

        ''' <summary>
        ''' Identifier attribute declared with the XML ID datatype. Its text is stored as given, and
        ''' the class checks nothing here.
        ''' </summary>
        Private idField As String

        '''<remarks/>
        Public Property ide() As TCTeOSInfCteIde
            Get
                Return Me.ideField
            End Get
            Set(ByVal value As TCTeOSInfCteIde)
                Me.ideField = value
                Me.RaisePropertyChanged("ide")
            End Set
        End Property

        '''<remarks/>
        Public Property compl() As TCTeOSInfCteCompl
            Get
                Return Me.complField
            End Get
            Set(ByVal value As TCTeOSInfCteCompl)
                Me.complField = value
                Me.RaisePropertyChanged("compl")
            End Set
        End Property

        '''<remarks/>
        Public Property emit() As TCTeOSInfCteEmit
            Get
                Return Me.emitField
            End Get
            Set(ByVal value As TCTeOSInfCteEmit)
                Me.emitField = value
                Me.RaisePropertyChanged("emit")
            End Set
        End Property

        '''<remarks/>
        Public Property toma() As TCTeOSInfCteToma
            Get
                Return Me.tomaField
            End Get
            Set(ByVal value As TCTeOSInfCteToma)
                Me.tomaField = value
                Me.RaisePropertyChanged("toma")
            End Set
        End Property

        '''<remarks/>
        Public Property vPrest() As TCTeOSInfCteVPrest
            Get
                Return Me.vPrestField
            End Get
            Set(ByVal value As TCTeOSInfCteVPrest)
                Me.vPrestField = value
                Me.RaisePropertyChanged("vPrest")
            End Set
        End Property

        '''<remarks/>
        Public Property imp() As TCTeOSInfCteImp
            Get
                Return Me.impField
            End Get
            Set(ByVal value As TCTeOSInfCteImp)
                Me.impField = value
                Me.RaisePropertyChanged("imp")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("infCTeNorm", GetType(TCTeOSInfCteInfCTeNorm)), _
         Global.System.Xml.Serialization.XmlElement("infCteAnu", GetType(TCTeOSInfCteInfCteAnu)), _
         Global.System.Xml.Serialization.XmlElementAttribute("infCteComp", GetType(TCTeOSInfCteInfCteComp))> _
        Public Property Item() As Object
            Get
                ' XmlElement and XmlElementAttribute name the same attribute class, so all three
                ' choices are registered alike. For example, a TCTeOSInfCteInfCteAnu value is
                ' written as an infCteAnu element containing chCte and dEmi. Under Option Strict,
                ' callers must cast the returned Object, for instance with TryCast.
                Return Me.itemField
            End Get
            Set(ByVal value As Object)
                ' The type is not checked on set. Any Object is accepted here, and a value of a
                ' type outside the three mapped ones fails only when it is serialized.
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("autXML")>  _
        Public Property autXML() As TCTeOSInfCteAutXML()
            Get
                Return Me.autXMLField
            End Get
            Set(ByVal value() As TCTeOSInfCteAutXML)
                ' As with CTe on the root, only replacing the whole array raises the event.
                ' Editing entries in place raises nothing.
                Me.autXMLField = value
                Me.RaisePropertyChanged("autXML")
            End Set
        End Property

        '''<remarks/>
        Public Property infRespTec() As TRespTec
            Get
                Return Me.infRespTecField
            End Get
            Set(ByVal value As TRespTec)
                Me.infRespTecField = value
                Me.RaisePropertyChanged("infRespTec")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set(ByVal value As String)
                ' Notifies with the name "versao". It has to match the property's spelling,
                ' including case.
                Me.versaoField = value
                Me.RaisePropertyChanged("versao")
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                ' Setting Id raises the event like any other property. Nothing ties it to the keys
                ' held in the infCteAnu or infCteComp blocks.
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Notification helper for TCTeOSInfCte. It raises events only for this object's own
        ''' properties, never for changes inside the child blocks.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
