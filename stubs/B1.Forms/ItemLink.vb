' Replacement for the B1.Forms form library: what every control adapter shares, the link between a Windows Forms control and the SAP item of the same UID, and the XML layout of a form.
Imports System.Drawing
Imports System.Windows.Forms

Namespace B1.Forms.Adapters

    ''' <summary>A control adapter: a Windows Forms control that stands for one SAP item.</summary>
    Friend Interface IItemAdapter
        ReadOnly Property Link As ItemLink
        ''' <summary>Gives the new SAP item the control's values and data binding.</summary>
        Sub Attach()
        Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
    End Interface

    ''' <summary>The SAP side of a control adapter: its form adapter once shown, its item, and the visible and enabled state until then.</summary>
    Friend Class ItemLink
        Private ReadOnly _control As Control
        Friend ReadOnly ItemType As SAPbouiCOM.BoFormItemTypes
        Friend Owner As FormAdapter
        Private _visible As Boolean = True
        Private _enabled As Boolean = True

        Friend Sub New(control As Control, itemType As SAPbouiCOM.BoFormItemTypes)
            _control = control
            Me.ItemType = itemType
        End Sub

        ''' <summary>Links the control to its new SAP item, which takes the control's visible and enabled state.</summary>
        Friend Sub Attach(owner As FormAdapter)
            Me.Owner = owner
            Item.Visible = _visible
            Item.Enabled = _enabled
        End Sub

        Friend ReadOnly Property Form As SAPbouiCOM.Form
            Get
                Return If(Owner Is Nothing, Nothing, Owner.SBOForm)
            End Get
        End Property

        Friend ReadOnly Property Item As SAPbouiCOM.Item
            Get
                If Form Is Nothing Then Return Nothing
                Return Form.Items.Item(_control.Name)
            End Get
        End Property

        Friend Property Visible As Boolean
            Get
                Return If(Form Is Nothing, _visible, Item.Visible)
            End Get
            Set(value As Boolean)
                _visible = value
                _control.Visible = value
                If Form IsNot Nothing Then Item.Visible = value
            End Set
        End Property

        Friend Property Enabled As Boolean
            Get
                Return If(Form Is Nothing, _enabled, Item.Enabled)
            End Get
            Set(value As Boolean)
                _enabled = value
                _control.Enabled = value
                If Form IsNot Nothing Then Item.Enabled = value
            End Set
        End Property

        ''' <summary>The item's layout element: UID, type, position in the form, panes and the designer's SAP properties.</summary>
        Friend Function Layout(position As Point) As XElement
            Dim adapter As Object = _control
            Return New XElement("item",
                New XAttribute("uid", _control.Name), New XAttribute("type", CInt(ItemType)),
                New XAttribute("left", position.X), New XAttribute("top", position.Y),
                New XAttribute("width", _control.Width), New XAttribute("height", _control.Height),
                New XAttribute("from_pane", adapter.FromPane), New XAttribute("to_pane", adapter.ToPane),
                New XAttribute("description", If(adapter.Description, "")), New XAttribute("linkto", If(adapter.LinkTo, "")),
                New XAttribute("affects_form_mode", adapter.AffectsFormMode),
                New XAttribute("text_style", CInt(adapter.TextStyle)), New XAttribute("font_size", adapter.FontSize))
        End Function

        ''' <summary>Binds the item to the designer's data source: a table field, or else a user data source of the designer's type and length, by default "DS" and the item's UID.</summary>
        Friend Sub Bind(dataBind As SAPbouiCOM.DataBind, tableName As String, uid As String, type As SAPbouiCOM.BoDataType, length As Integer)
            If Not String.IsNullOrEmpty(tableName) Then
                dataBind.SetBound(True, tableName, uid)
                Return
            End If
            uid = If(String.IsNullOrEmpty(uid), "DS" & _control.Name, uid)
            Dim sources = Form.DataSources.UserDataSources
            Dim exists = False
            For i = 0 To sources.Count - 1
                If sources.Item(i).UID = uid Then exists = True
            Next
            If Not exists Then sources.Add(uid, type, length)
            dataBind.SetBound(True, "", uid)
        End Sub
    End Class

    ''' <summary>The layout of a form adapter as XML: the form and one item element per control adapter (a folder tab per tab page).</summary>
    Friend Module FormLayout

        Friend Function Build(f As FormAdapter) As XElement
            Dim root As New XElement("form",
                New XAttribute("type", f.Name), New XAttribute("title", If(f.Title, "")),
                New XAttribute("width", f.Width), New XAttribute("height", f.Height),
                New XAttribute("border", CInt(f.BorderType)), New XAttribute("pane", f.PaneLevel))
            AddItems(root, f.Controls, Point.Empty)
            Return root
        End Function

        Private Sub AddItems(root As XElement, controls As Control.ControlCollection, offset As Point)
            For Each c As Control In controls
                Dim position As New Point(offset.X + c.Left, offset.Y + c.Top)
                If TypeOf c Is FolderAdapter Then
                    DirectCast(c, FolderAdapter).AddLayout(root, position)
                    Dim inner = DirectCast(c, FolderAdapter).DisplayRectangle.Location
                    For Each page As TabPage In DirectCast(c, FolderAdapter).TabPages
                        AddItems(root, page.Controls, New Point(position.X + inner.X, position.Y + inner.Y))
                    Next
                ElseIf TypeOf c Is IItemAdapter Then
                    root.Add(DirectCast(c, IItemAdapter).Link.Layout(position))
                ElseIf c.HasChildren Then
                    AddItems(root, c.Controls, position)
                End If
            Next
        End Sub

        ''' <summary>Every control adapter of the form, inner ones included.</summary>
        Friend Iterator Function Adapters(controls As Control.ControlCollection) As IEnumerable(Of Control)
            For Each c As Control In controls
                If TypeOf c Is IItemAdapter OrElse TypeOf c Is FolderAdapter Then Yield c
                If c.HasChildren Then
                    For Each inner In Adapters(c.Controls)
                        Yield inner
                    Next
                End If
            Next
        End Function

    End Module

End Namespace
