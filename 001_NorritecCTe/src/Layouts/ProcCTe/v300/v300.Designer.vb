Option Strict Off
Option Explicit On

Namespace Layouts.ProcCTe.v300

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormCobrDup
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private nDupField As String

        Private dVencField As String

        Private vDupField As String

        Public Property nDup() As String
            Get
                Return Me.nDupField
            End Get
            Set
                Me.nDupField = value
                Me.RaisePropertyChanged("nDup")
            End Set
        End Property

        Public Property dVenc() As String
            Get
                Return Me.dVencField
            End Get
            Set
                Me.dVencField = value
                Me.RaisePropertyChanged("dVenc")
            End Set
        End Property

        Public Property vDup() As String
            Get
                Return Me.vDupField
            End Get
            Set
                Me.vDupField = value
                Me.RaisePropertyChanged("vDup")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormInfCteSub
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private chCteField As String

        Private itemField As Object

        Private indAlteraTomaField As TCTeInfCteInfCTeNormInfCteSubIndAlteraToma

        Private indAlteraTomaFieldSpecified As Boolean

        Public Property chCte() As String
            Get
                Return Me.chCteField
            End Get
            Set
                Me.chCteField = value
                Me.RaisePropertyChanged("chCte")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute("refCteAnu", GetType(String)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("tomaICMS", GetType(TCTeInfCteInfCTeNormInfCteSubTomaICMS))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        Public Property indAlteraToma() As TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
            Get
                Return Me.indAlteraTomaField
            End Get
            Set
                Me.indAlteraTomaField = value
                Me.RaisePropertyChanged("indAlteraToma")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indAlteraTomaSpecified() As Boolean
            Get
                Return Me.indAlteraTomaFieldSpecified
            End Get
            Set
                Me.indAlteraTomaFieldSpecified = value
                Me.RaisePropertyChanged("indAlteraTomaSpecified")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormInfCteSubTomaICMS
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private itemField As Object

        Private itemElementNameField As ItemChoiceType7

        <Global.System.Xml.Serialization.XmlElementAttribute("refCte", GetType(String)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("refNF", GetType(TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("refNFe", GetType(String)),  _
         Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType7
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private itemField As String

        Private itemElementNameField As ItemChoiceType6

        Private modField As TModDoc

        Private serieField As String

        Private subserieField As String

        Private nroField As String

        Private valorField As String

        Private dEmiField As String

        <Global.System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType6
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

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

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormInfGlobalizado
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private xObsField As String

        '''<observacao>Observação de utilização do XML-G.</observacao>
        Public Property xObs() As String
            Get
                Return Me.xObsField
            End Get
            Set
                Me.xObsField = value
                Me.RaisePropertyChanged("xObs")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCTeNormInfCTeMultimodal
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private chCTeMultimodalField As String

        Public Property chCTeMultimodal() As String
            Get
                Return Me.chCTeMultimodalField
            End Get
            Set
                Me.chCTeMultimodalField = value
                Me.RaisePropertyChanged("chCTeMultimodal")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCteAnu
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private chCteField As String

        Private dEmiField As String

        Public Property chCte() As String
            Get
                Return Me.chCteField
            End Get
            Set
                Me.chCteField = value
                Me.RaisePropertyChanged("chCte")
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

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteInfCteComp
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private chCTeField As String

        Public Property chCTe() As String
            Get
                Return Me.chCTeField
            End Get
            Set
                Me.chCTeField = value
                Me.RaisePropertyChanged("chCTe")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeInfCteAutXML
        Implements Global.System.ComponentModel.INotifyPropertyChanged

        Private itemField As String

        Private itemElementNameField As ItemChoiceType8

        <Global.System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         Global.System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType8
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
                Me.RaisePropertyChanged("ItemElementName")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
