Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Norritec.CTe.Layouts.enviCTeOS

Namespace Layouts.ProcCTeOS.v300

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlType(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=false)>  _
    Public Class cteOSProc
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private cTeOSField As TCTeOS

        Private protCTeField As TProtCTeOS

        Private versaoField As String

        Private ipTransmissorField As String

        Private nPortaConField As String

        Private dhConexaoField As String

        Public Property CTeOS() As TCTeOS
            Get
                Return Me.cTeOSField
            End Get
            Set
                Me.cTeOSField = value
                Me.RaisePropertyChanged("CTeOS")
            End Set
        End Property

        Public Property protCTe() As TProtCTeOS
            Get
                Return Me.protCTeField
            End Get
            Set
                Me.protCTeField = value
                Me.RaisePropertyChanged("protCTe")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
                Me.RaisePropertyChanged("versao")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ipTransmissor() As String
            Get
                Return Me.ipTransmissorField
            End Get
            Set
                Me.ipTransmissorField = value
                Me.RaisePropertyChanged("ipTransmissor")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property nPortaCon() As String
            Get
                Return Me.nPortaConField
            End Get
            Set
                Me.nPortaConField = value
                Me.RaisePropertyChanged("nPortaCon")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property dhConexao() As String
            Get
                Return Me.dhConexaoField
            End Get
            Set
                Me.dhConexaoField = value
                Me.RaisePropertyChanged("dhConexao")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeOS
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private infCteField As TCTeOSInfCte

        Private infCTeSuplField As TCTeOSInfCTeSupl

        Private signatureField As SignatureType

        Private versaoField As String

        Public Property infCte() As TCTeOSInfCte
            Get
                Return Me.infCteField
            End Get
            Set
                Me.infCteField = value
                Me.RaisePropertyChanged("infCte")
            End Set
        End Property

        Public Property infCTeSupl() As TCTeOSInfCTeSupl
            Get
                Return Me.infCTeSuplField
            End Get
            Set
                Me.infCTeSuplField = value
                Me.RaisePropertyChanged("infCTeSupl")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
                Me.RaisePropertyChanged("Signature")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
                Me.RaisePropertyChanged("versao")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class TCTeOSInfCte
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private ideField As TCTeOSInfCteIde

        Private complField As TCTeOSInfCteCompl

        Private emitField As TCTeOSInfCteEmit

        Private tomaField As TCTeOSInfCteToma

        Private vPrestField As TCTeOSInfCteVPrest

        Private impField As TCTeOSInfCteImp

        Private itemField As Object

        Private autXMLField() As TCTeOSInfCteAutXML

        Private infRespTecField As TRespTec

        Private versaoField As String

        Private idField As String

        Public Property ide() As TCTeOSInfCteIde
            Get
                Return Me.ideField
            End Get
            Set
                Me.ideField = value
                Me.RaisePropertyChanged("ide")
            End Set
        End Property

        Public Property compl() As TCTeOSInfCteCompl
            Get
                Return Me.complField
            End Get
            Set
                Me.complField = value
                Me.RaisePropertyChanged("compl")
            End Set
        End Property

        Public Property emit() As TCTeOSInfCteEmit
            Get
                Return Me.emitField
            End Get
            Set
                Me.emitField = value
                Me.RaisePropertyChanged("emit")
            End Set
        End Property

        Public Property toma() As TCTeOSInfCteToma
            Get
                Return Me.tomaField
            End Get
            Set
                Me.tomaField = value
                Me.RaisePropertyChanged("toma")
            End Set
        End Property

        Public Property vPrest() As TCTeOSInfCteVPrest
            Get
                Return Me.vPrestField
            End Get
            Set
                Me.vPrestField = value
                Me.RaisePropertyChanged("vPrest")
            End Set
        End Property

        Public Property imp() As TCTeOSInfCteImp
            Get
                Return Me.impField
            End Get
            Set
                Me.impField = value
                Me.RaisePropertyChanged("imp")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("infCTeNorm", GetType(TCTeOSInfCteInfCTeNorm)),  _
         System.Xml.Serialization.XmlElementAttribute("infCteAnu", GetType(TCTeOSInfCteInfCteAnu)),  _
         System.Xml.Serialization.XmlElementAttribute("infCteComp", GetType(TCTeOSInfCteInfCteComp))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
                Me.RaisePropertyChanged("Item")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("autXML")>  _
        Public Property autXML() As TCTeOSInfCteAutXML()
            Get
                Return Me.autXMLField
            End Get
            Set
                Me.autXMLField = value
                Me.RaisePropertyChanged("autXML")
            End Set
        End Property

        Public Property infRespTec() As TRespTec
            Get
                Return Me.infRespTecField
            End Get
            Set
                Me.infRespTecField = value
                Me.RaisePropertyChanged("infRespTec")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
                Me.RaisePropertyChanged("versao")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
