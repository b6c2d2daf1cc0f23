Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Models.GridXML
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class DataTable
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private columnsField() As DataTableColumn

        Private rowsField() As DataTableRow

        Private uidField As String

        <System.Xml.Serialization.XmlArrayItemAttribute("Column", IsNullable:=false)>  _
        Public Property Columns() As DataTableColumn()
            Get
                Return Me.columnsField
            End Get
            Set(value As DataTableColumn())
                Me.columnsField = value
                Me.RaisePropertyChanged("Columns")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("Row", IsNullable:=false)>  _
        Public Property Rows() As DataTableRow()
            Get
                Return Me.rowsField
            End Get
            Set(value As DataTableRow())
                Me.rowsField = value
                Me.RaisePropertyChanged("Rows")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Uid() As String
            Get
                Return Me.uidField
            End Get
            Set(value As String)
                Me.uidField = value
                Me.RaisePropertyChanged("Uid")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
    Public Class DataTableColumn
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private uidField As String

        Private typeField As Integer

        Private maxLengthField As Integer

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Uid() As String
            Get
                Return Me.uidField
            End Get
            Set(value As String)
                Me.uidField = value
                Me.RaisePropertyChanged("Uid")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [Type]() As Integer
            Get
                Return Me.typeField
            End Get
            Set(value As Integer)
                Me.typeField = value
                Me.RaisePropertyChanged("Type")
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MaxLength() As Integer
            Get
                Return Me.maxLengthField
            End Get
            Set(value As Integer)
                Me.maxLengthField = value
                Me.RaisePropertyChanged("MaxLength")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
    Public Class DataTableRow
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private cellsField() As DataTableRowCell

        <System.Xml.Serialization.XmlArrayItemAttribute("Cell", IsNullable:=false)>  _
        Public Property Cells() As DataTableRowCell()
            Get
                Return Me.cellsField
            End Get
            Set(value As DataTableRowCell())
                Me.cellsField = value
                Me.RaisePropertyChanged("Cells")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
