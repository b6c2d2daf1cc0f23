' Defines XmlSerializer data classes for the tax part of a CT-e document and for a single nLacre
' value, each mapped onto the cte namespace given in its XmlType attribute. TImp holds one tax
' situation object in Item, and the serializer ties the element name (ICMS00, ICMS20, ICMS45,
' ICMS60, ICMS90, ICMSOutraUF or ICMSSN) to the runtime class of that object. Amounts and rates
' are kept as plain strings, so no class here formats, validates or computes them. Every setter
' stores its backing field and then raises PropertyChanged with the property name, so bound views
' or listeners can follow each edit.
Namespace Layouts.CTe.V400

	''' <summary>
	''' Wraps one nLacre string. AnonymousType means it maps to an element whose type is declared
	''' inline in the schema, so it carries no schema type name of its own.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TUnidCargaLacUnidCarga
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Stays Nothing until assigned, and XmlSerializer leaves the nLacre element out while it
		''' is Nothing.
		''' </summary>
		Private nLacreField As String
		
		Public Property nLacre() As String
			Get
				Return Me.nLacreField
			End Get
			Set
				Me.nLacreField = value
				' Raised after the store, so a handler that reads nLacre sees the new value. It
				' fires on every assignment, even when the value has not changed.
				Me.RaisePropertyChanged("nLacre")
			End Set
		End Property
		
		''' <summary>
		''' VB backs this event with the hidden PropertyChangedEvent field that RaisePropertyChanged
		''' reads below.
		''' </summary>
		Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			' Copies the handler list to a local first, so a handler removed on another thread
			' between the check and the call cannot cause a call on Nothing.
			Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (propertyChanged) Is Nothing) Then
				' Passes the name exactly as given, e.g. "nLacre", and listeners match on that
				' text. A misspelled name in a setter would raise an event that no listener
				' recognises.
				propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Named schema type (no AnonymousType) whose only content is the chosen tax situation in Item.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImp
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Typed as Object because the element is a choice. Only instances of the seven classes
		''' listed on Item can be serialized.
		''' </summary>
		Private itemField As Object
		
		''' <summary>
		''' Each XmlElement pairs an element name with a class. When writing, the runtime type picks
		''' the name, so a TImpICMS20 instance comes out as ICMS20. When reading, the element name
		''' picks the class to build. Any other type makes XmlSerializer throw
		''' InvalidOperationException, and Nothing writes no child element.
		''' </summary>
		<Global.System.Xml.Serialization.XmlElementAttribute("ICMS00", GetType(TImpICMS00)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMS20", GetType(TImpICMS20)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMS45", GetType(TImpICMS45)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMS60", GetType(TImpICMS60)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMS90", GetType(TImpICMS90)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMSOutraUF", GetType(TImpICMSOutraUF)),  _
		 Global.System.Xml.Serialization.XmlElementAttribute("ICMSSN", GetType(TImpICMSSN))>  _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set
				Me.itemField = value
				' Only "Item" is raised when the situation object is swapped. Edits made later
				' inside the child object raise events on the child, not on TImp.
				Me.RaisePropertyChanged("Item")
			End Set
		End Property
		
		Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			' Same local-copy pattern as TUnidCargaLacUnidCarga: take a snapshot of the handlers,
			' then invoke only if at least one is subscribed.
			Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (propertyChanged) Is Nothing) Then
				propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Carries CST plus vBC, pICMS and vICMS. No property derives from another, and each string is
	''' emitted verbatim, e.g. vBC = "1000.5" is written as 1000.5 with no padding or rounding.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMS00
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Because this is an enum field it is never Nothing. It starts at the enum's zero value,
		''' and its element is always written, even if the caller never set CST.
		''' </summary>
		Private cSTField As TImpICMS00CST
		
		''' <summary>
		''' String fields start as Nothing, and their elements are then omitted from the XML.
		''' </summary>
		Private vBCField As String
		
		Private pICMSField As String
		
		Private vICMSField As String
		
		''' <summary>
		''' XmlSerializer emits elements in declaration order, so CST, vBC, pICMS and vICMS appear
		''' in that sequence. Reordering these properties reorders the output.
		''' </summary>
		Public Property CST() As TImpICMS00CST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				' Raised on each set. Assigning the same enum value twice produces two
				' notifications.
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property vBC() As String
			Get
				Return Me.vBCField
			End Get
			Set
				Me.vBCField = value
				Me.RaisePropertyChanged("vBC")
			End Set
		End Property
		
		Public Property pICMS() As String
			Get
				Return Me.pICMSField
			End Get
			Set
				Me.pICMSField = value
				Me.RaisePropertyChanged("pICMS")
			End Set
		End Property
		
		Public Property vICMS() As String
			Get
				Return Me.vICMSField
			End Get
			Set
				Me.vICMSField = value
				Me.RaisePropertyChanged("vICMS")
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
	
	''' <summary>
	''' Same shape as TImpICMS00 plus pRedBC. pRedBC is declared before vBC and is therefore written
	''' before it.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMS20
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Uses its own enum type, TImpICMS20CST, so a CST value from another situation class needs
		''' an explicit conversion before it can be assigned here.
		''' </summary>
		Private cSTField As TImpICMS20CST
		
		Private pRedBCField As String
		
		Private vBCField As String
		
		Private pICMSField As String
		
		Private vICMSField As String
		
		Public Property CST() As TImpICMS20CST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property pRedBC() As String
			Get
				Return Me.pRedBCField
			End Get
			Set
				Me.pRedBCField = value
				' Like the other string setters, this accepts any text including Nothing or an
				' empty string, and a later serialization writes it unchanged.
				Me.RaisePropertyChanged("pRedBC")
			End Set
		End Property
		
		Public Property vBC() As String
			Get
				Return Me.vBCField
			End Get
			Set
				Me.vBCField = value
				Me.RaisePropertyChanged("vBC")
			End Set
		End Property
		
		Public Property pICMS() As String
			Get
				Return Me.pICMSField
			End Get
			Set
				Me.pICMSField = value
				Me.RaisePropertyChanged("pICMS")
			End Set
		End Property
		
		Public Property vICMS() As String
			Get
				Return Me.vICMSField
			End Get
			Set
				Me.vICMSField = value
				Me.RaisePropertyChanged("vICMS")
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
	
	''' <summary>
	''' Holds only a CST. It serializes as ICMS45 containing just that element, which is always
	''' present because the field is an enum.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMS45
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		Private cSTField As TImpICMS45CST
		
		Public Property CST() As TImpICMS45CST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				' The only notification this class can raise, because CST is its sole property.
				Me.RaisePropertyChanged("CST")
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
	
	''' <summary>
	''' Holds CST plus four strings, written in the order vBCSTRet, vICMSSTRet, pICMSSTRet, vCred.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMS60
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		Private cSTField As TImpICMS60CST
		
		Private vBCSTRetField As String
		
		Private vICMSSTRetField As String
		
		Private pICMSSTRetField As String
		
		''' <summary>
		''' Shares its name with TImpICMS90.vCred, but the two are separate fields on separate
		''' classes. Replacing TImp.Item with the other class does not carry the value over.
		''' </summary>
		Private vCredField As String
		
		Public Property CST() As TImpICMS60CST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property vBCSTRet() As String
			Get
				Return Me.vBCSTRetField
			End Get
			Set
				Me.vBCSTRetField = value
				' Stored as text, so a value such as "250.00" stays "250.00" and no arithmetic is
				' done with the other fields.
				Me.RaisePropertyChanged("vBCSTRet")
			End Set
		End Property
		
		Public Property vICMSSTRet() As String
			Get
				Return Me.vICMSSTRetField
			End Get
			Set
				Me.vICMSSTRetField = value
				Me.RaisePropertyChanged("vICMSSTRet")
			End Set
		End Property
		
		Public Property pICMSSTRet() As String
			Get
				Return Me.pICMSSTRetField
			End Get
			Set
				Me.pICMSSTRetField = value
				Me.RaisePropertyChanged("pICMSSTRet")
			End Set
		End Property
		
		Public Property vCred() As String
			Get
				Return Me.vCredField
			End Get
			Set
				Me.vCredField = value
				Me.RaisePropertyChanged("vCred")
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
	
	''' <summary>
	''' Same fields as TImpICMS20 in the same order, with vCred added as the last element.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMS90
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		Private cSTField As TImpICMS90CST
		
		Private pRedBCField As String
		
		Private vBCField As String
		
		Private pICMSField As String
		
		Private vICMSField As String
		
		''' <summary>
		''' Left Nothing, vCred is simply omitted, so this class can stand in for TImpICMS20's
		''' layout when vCred is not needed.
		''' </summary>
		Private vCredField As String
		
		Public Property CST() As TImpICMS90CST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property pRedBC() As String
			Get
				Return Me.pRedBCField
			End Get
			Set
				Me.pRedBCField = value
				Me.RaisePropertyChanged("pRedBC")
			End Set
		End Property
		
		Public Property vBC() As String
			Get
				Return Me.vBCField
			End Get
			Set
				Me.vBCField = value
				Me.RaisePropertyChanged("vBC")
			End Set
		End Property
		
		Public Property pICMS() As String
			Get
				Return Me.pICMSField
			End Get
			Set
				Me.pICMSField = value
				Me.RaisePropertyChanged("pICMS")
			End Set
		End Property
		
		Public Property vICMS() As String
			Get
				Return Me.vICMSField
			End Get
			Set
				Me.vICMSField = value
				Me.RaisePropertyChanged("vICMS")
			End Set
		End Property
		
		Public Property vCred() As String
			Get
				Return Me.vCredField
			End Get
			Set
				Me.vCredField = value
				' Raised after the store, in the same way as every other setter in this document.
				Me.RaisePropertyChanged("vCred")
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
	
	''' <summary>
	''' Follows TImpICMS20's layout, but each element name carries the OutraUF suffix. Values copied
	''' from a TImpICMS20 must therefore be moved property by property, e.g. vBC into vBCOutraUF.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMSOutraUF
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		Private cSTField As TImpICMSOutraUFCST
		
		''' <summary>
		''' Declared after CST and before vBCOutraUF, which fixes its position in the output.
		''' </summary>
		Private pRedBCOutraUFField As String
		
		Private vBCOutraUFField As String
		
		Private pICMSOutraUFField As String
		
		Private vICMSOutraUFField As String
		
		Public Property CST() As TImpICMSOutraUFCST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property pRedBCOutraUF() As String
			Get
				Return Me.pRedBCOutraUFField
			End Get
			Set
				Me.pRedBCOutraUFField = value
				Me.RaisePropertyChanged("pRedBCOutraUF")
			End Set
		End Property
		
		Public Property vBCOutraUF() As String
			Get
				Return Me.vBCOutraUFField
			End Get
			Set
				Me.vBCOutraUFField = value
				Me.RaisePropertyChanged("vBCOutraUF")
			End Set
		End Property
		
		Public Property pICMSOutraUF() As String
			Get
				Return Me.pICMSOutraUFField
			End Get
			Set
				Me.pICMSOutraUFField = value
				Me.RaisePropertyChanged("pICMSOutraUF")
			End Set
		End Property
		
		Public Property vICMSOutraUF() As String
			Get
				Return Me.vICMSOutraUFField
			End Get
			Set
				Me.vICMSOutraUFField = value
				' Listeners receive "vICMSOutraUF", not "vICMS", so code that watches for the
				' shorter name will miss changes here.
				Me.RaisePropertyChanged("vICMSOutraUF")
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
	
	''' <summary>
	''' Holds two enums and no strings, so its element always contains both CST and indSN, each at
	''' its enum's zero value unless set.
	''' </summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0"),  _
	 Global.System.SerializableAttribute(),  _
	 Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
	Public Class TImpICMSSN
		Inherits Object
		Implements Global.System.ComponentModel.INotifyPropertyChanged
		
		Private cSTField As TImpICMSSNCST
		
		''' <summary>
		''' Like CST, this field is an enum value and cannot be left out of the XML. An object that
		''' is never set still emits the zero member.
		''' </summary>
		Private indSNField As TImpICMSSNIndSN
		
		Public Property CST() As TImpICMSSNCST
			Get
				Return Me.cSTField
			End Get
			Set
				Me.cSTField = value
				Me.RaisePropertyChanged("CST")
			End Set
		End Property
		
		Public Property indSN() As TImpICMSSNIndSN
			Get
				Return Me.indSNField
			End Get
			Set
				Me.indSNField = value
				' Separate notification from CST. Setting both fields raises two events, in the
				' order the caller assigns them.
				Me.RaisePropertyChanged("indSN")
			End Set
		End Property
		
		Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			' Same snapshot-then-invoke step as the other classes. Each class declares its own
			' copy, so changing one does not change the others.
			Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (propertyChanged) Is Nothing) Then
				propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
End Namespace
