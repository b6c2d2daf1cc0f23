' XML-serializable cell of a grid data table row that pairs a column UID with a string value,
' declared as an anonymous type of its parent element. Each property setter stores the new value
' and then raises PropertyChanged with the property's name, so bound listeners learn which field
' changed.
Namespace Models.GridXML
    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThrough()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class DataTableRowCell
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private columnUidField As String

        Private valueField As String

        Public Property ColumnUid() As String
            Get
                Return Me.columnUidField
            End Get
            Set(ByVal value As String)
                ' The field is assigned before the event is raised, so any handler that reads
                ' ColumnUid already sees the new value.
                Me.columnUidField = value
                Me.RaisePropertyChanged("ColumnUid")
            End Set
        End Property

        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property

        ''' <summary>
        ''' Declared to satisfy INotifyPropertyChanged; both setters raise it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is subscribed, so setting a property without
        ''' listeners is harmless.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
