' Replacement for the B1.Forms form library: the control adapters (a Windows Forms control each, standing for the SAP item of the same UID once the form is shown).
Imports System.Windows.Forms

Namespace B1.Forms.Adapters

    Public Delegate Sub ItemEventHandler(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)

    Public Class ButtonAdapter
        Inherits Button
        Implements IItemAdapter

        Private ReadOnly _link As New ItemLink(Me, SAPbouiCOM.BoFormItemTypes.it_BUTTON)

        Public Event et_CLICK As ItemEventHandler

        Public Property AffectsFormMode As Boolean = True
        Public Property ButtonType As SAPbouiCOM.BoButtonTypes
        Public Property ChooseFromListUID As String = ""
        Public Property Description As String = ""
        Public Property DisplayDesc As Boolean
        Public Property FontSize As Integer = -1
        Public Property FromPane As Integer
        Public Property ToPane As Integer
        Public Shadows Property Image As String = ""
        Public Property LinkTo As String = ""
        Public Property RightJustified As Boolean
        Public Property TextStyle As SAPbouiCOM.BoTextStyle
        Public Property [WithEvents] As Boolean = True

        Public ReadOnly Property UniqueID As String
            Get
                Return Name
            End Get
        End Property
        Public Shadows Property Visible As Boolean
            Get
                Return _link.Visible
            End Get
            Set(value As Boolean)
                _link.Visible = value
            End Set
        End Property
        Public Shadows Property Enabled As Boolean
            Get
                Return _link.Enabled
            End Get
            Set(value As Boolean)
                _link.Enabled = value
            End Set
        End Property
        Public ReadOnly Property SBOForm As SAPbouiCOM.Form
            Get
                Return If(_link Is Nothing, Nothing, _link.Form)
            End Get
        End Property
        Public ReadOnly Property SBOItem As SAPbouiCOM.Item
            Get
                Return _link.Item
            End Get
        End Property
        Public ReadOnly Property SBOButton As SAPbouiCOM.Button
            Get
                Return CType(SBOItem.Specific, SAPbouiCOM.Button)
            End Get
        End Property

        ''' <summary>The caption: the SAP item's once the form is shown.</summary>
        Public Overrides Property Text As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOButton.Caption)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOButton.Caption = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Private ReadOnly Property Link As ItemLink Implements IItemAdapter.Link
            Get
                Return _link
            End Get
        End Property

        Private Sub Attach() Implements IItemAdapter.Attach
            SBOButton.Type = ButtonType
            If ButtonType = SAPbouiCOM.BoButtonTypes.bt_Image Then SBOButton.Image = Image Else SBOButton.Caption = MyBase.Text
            If Not String.IsNullOrEmpty(ChooseFromListUID) Then SBOButton.ChooseFromListUID = ChooseFromListUID
        End Sub

        Private Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Implements IItemAdapter.RaiseItemEvent
            If [WithEvents] AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_CLICK Then RaiseEvent et_CLICK(FormUID, pVal, BubbleEvent)
        End Sub

        ''' <summary>A click on the window is a click on the SAP item.</summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If SBOForm IsNot Nothing Then SBOItem.Click()
        End Sub

        ''' <summary>Mono draws no caption where its text box (the button less 4 pixels a side, at least the font's height) is lower than the text, as on the designer's 19-20 pixel buttons: the caption is drawn here then.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Math.Max(Height - 8, Font.Height) >= TextRenderer.MeasureText(Text, Font).Height Then Return
            Dim flags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            If MyBase.Enabled Then TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, flags) Else ControlPaint.DrawStringDisabled(e.Graphics, Text, Font, BackColor, ClientRectangle, flags)
        End Sub
    End Class

    Public Class StaticTextAdapter
        Inherits Label
        Implements IItemAdapter

        Private ReadOnly _link As New ItemLink(Me, SAPbouiCOM.BoFormItemTypes.it_STATIC)

        Public Event et_CLICK As ItemEventHandler

        Public Property AffectsFormMode As Boolean = True
        Public Property Description As String = ""
        Public Property DisplayDesc As Boolean
        Public Property FontSize As Integer = -1
        Public Property FromPane As Integer
        Public Property ToPane As Integer
        Public Property LinkTo As String = ""
        Public Property RightJustified As Boolean
        Public Property TextStyle As SAPbouiCOM.BoTextStyle
        Public Property [WithEvents] As Boolean = True

        Public ReadOnly Property UniqueID As String
            Get
                Return Name
            End Get
        End Property
        Public Shadows Property Visible As Boolean
            Get
                Return _link.Visible
            End Get
            Set(value As Boolean)
                _link.Visible = value
            End Set
        End Property
        Public Shadows Property Enabled As Boolean
            Get
                Return _link.Enabled
            End Get
            Set(value As Boolean)
                _link.Enabled = value
            End Set
        End Property
        Public ReadOnly Property SBOForm As SAPbouiCOM.Form
            Get
                Return If(_link Is Nothing, Nothing, _link.Form)
            End Get
        End Property
        Public ReadOnly Property SBOItem As SAPbouiCOM.Item
            Get
                Return _link.Item
            End Get
        End Property
        Public ReadOnly Property SBOStaticText As SAPbouiCOM.StaticText
            Get
                Return CType(SBOItem.Specific, SAPbouiCOM.StaticText)
            End Get
        End Property

        ''' <summary>The caption: the SAP item's once the form is shown.</summary>
        Public Overrides Property Text As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOStaticText.Caption)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOStaticText.Caption = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Private ReadOnly Property Link As ItemLink Implements IItemAdapter.Link
            Get
                Return _link
            End Get
        End Property

        Private Sub Attach() Implements IItemAdapter.Attach
            SBOStaticText.Caption = MyBase.Text
        End Sub

        Private Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Implements IItemAdapter.RaiseItemEvent
            If [WithEvents] AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_CLICK Then RaiseEvent et_CLICK(FormUID, pVal, BubbleEvent)
        End Sub
    End Class

    ''' <summary>What the edit and combo adapters share: both are text boxes in the designers, with the same SAP designer properties.</summary>
    Public MustInherit Class TextItemAdapter
        Inherits TextBox

        Friend ReadOnly _link As ItemLink

        Protected Sub New(itemType As SAPbouiCOM.BoFormItemTypes)
            _link = New ItemLink(Me, itemType)
        End Sub

        Friend _active As Boolean
        Public Property Active As Boolean
            Get
                Return If(SBOForm Is Nothing, _active, SBOItem.Specific.Active)
            End Get
            Set(value As Boolean)
                _active = value
                If SBOForm IsNot Nothing Then SBOItem.Specific.Active = value
            End Set
        End Property
        Public Property AffectsFormMode As Boolean = True
        Public Shadows Property BackColor As Integer = -1
        Public Property DataSourceTableName As String
        Public Property DataSourceUID As String
        Public Property Description As String = ""
        Public Property DisplayDesc As Boolean
        Public Property FontSize As Integer = -1
        Public Property FromPane As Integer
        Public Property ToPane As Integer
        Public Property LenDataSource As Integer
        Public Property LinkTo As String = ""
        Public Property QuebraAutomaticaLinha As Boolean
        Public Property RightJustified As Boolean
        Public Shadows Property ScrollBars As SAPbouiCOM.BoScrollBars
        Public Property ShowSearchIconOnGotFocus As Boolean
        Public Property SuppressZeros As Boolean
        Public Property TabOrder As UShort
        Public Property TextStyle As SAPbouiCOM.BoTextStyle
        Public Property TypeDataSource As SAPbouiCOM.BoDataType = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Public Property [WithEvents] As Boolean = True

        Public ReadOnly Property UniqueID As String
            Get
                Return Name
            End Get
        End Property
        Public Shadows Property Visible As Boolean
            Get
                Return _link.Visible
            End Get
            Set(value As Boolean)
                _link.Visible = value
            End Set
        End Property
        Public Shadows Property Enabled As Boolean
            Get
                Return _link.Enabled
            End Get
            Set(value As Boolean)
                _link.Enabled = value
            End Set
        End Property
        Public ReadOnly Property SBOForm As SAPbouiCOM.Form
            Get
                Return If(_link Is Nothing, Nothing, _link.Form)
            End Get
        End Property
        Public ReadOnly Property SBOItem As SAPbouiCOM.Item
            Get
                Return _link.Item
            End Get
        End Property
    End Class

    ''' <summary>An edit field; Value and String are the SAP item's once the form is shown, the text box's before.</summary>
    Public Class EditTextAdapter
        Inherits TextItemAdapter
        Implements IItemAdapter

        Public Sub New()
            MyBase.New(SAPbouiCOM.BoFormItemTypes.it_EDIT)
        End Sub

        Public Event et_KEY_DOWN As ItemEventHandler

        Public ReadOnly Property SBOEditText As SAPbouiCOM.EditText
            Get
                Return CType(SBOItem.Specific, SAPbouiCOM.EditText)
            End Get
        End Property
        Public ReadOnly Property DataBind As SAPbouiCOM.DataBind
            Get
                Return SBOEditText.DataBind
            End Get
        End Property

        Public Property Value As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOEditText.Value)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOEditText.Value = value
            End Set
        End Property

        Public Property [String] As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOEditText.String)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOEditText.String = value
            End Set
        End Property

        ''' <summary>The value: the SAP item's once the form is shown.</summary>
        Public Overrides Property Text As String
            Get
                Return Value
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Private ReadOnly Property Link As ItemLink Implements IItemAdapter.Link
            Get
                Return _link
            End Get
        End Property

        Private Sub Attach() Implements IItemAdapter.Attach
            _link.Bind(SBOEditText.DataBind, DataSourceTableName, DataSourceUID, TypeDataSource, LenDataSource)
            If Not String.IsNullOrEmpty(MyBase.Text) Then SBOEditText.Value = MyBase.Text
            If _active Then SBOEditText.Active = True
        End Sub

        Private Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Implements IItemAdapter.RaiseItemEvent
            If [WithEvents] AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Then RaiseEvent et_KEY_DOWN(FormUID, pVal, BubbleEvent)
        End Sub
    End Class

    ''' <summary>A combo box (a text box in the designers); its value and valid values are the SAP item's.</summary>
    Public Class ComboBoxAdapter
        Inherits TextItemAdapter
        Implements IItemAdapter

        Public Sub New()
            MyBase.New(SAPbouiCOM.BoFormItemTypes.it_COMBO_BOX)
        End Sub

        Public Event et_COMBO_SELECT As ItemEventHandler

        Public ReadOnly Property SBOComboBox As SAPbouiCOM.ComboBox
            Get
                Return CType(SBOItem.Specific, SAPbouiCOM.ComboBox)
            End Get
        End Property
        Public ReadOnly Property DataBind As SAPbouiCOM.DataBind
            Get
                Return SBOComboBox.DataBind
            End Get
        End Property
        ''' <summary>The selected value: the SAP item's once the form is shown.</summary>
        Public Overrides Property Text As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOComboBox.Value)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOComboBox.Select(value, SAPbouiCOM.BoSearchKey.psk_ByValue)
            End Set
        End Property
        Public ReadOnly Property ValidValues As SAPbouiCOM.ValidValues
            Get
                Return SBOComboBox.ValidValues
            End Get
        End Property

        Private ReadOnly Property Link As ItemLink Implements IItemAdapter.Link
            Get
                Return _link
            End Get
        End Property

        Private Sub Attach() Implements IItemAdapter.Attach
            _link.Bind(SBOComboBox.DataBind, DataSourceTableName, DataSourceUID, TypeDataSource, LenDataSource)
            If _active Then SBOComboBox.Active = True
        End Sub

        Private Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Implements IItemAdapter.RaiseItemEvent
            If [WithEvents] AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then RaiseEvent et_COMBO_SELECT(FormUID, pVal, BubbleEvent)
        End Sub
    End Class

    Public Class CheckBoxAdapter
        Inherits CheckBox
        Implements IItemAdapter

        Private ReadOnly _link As New ItemLink(Me, SAPbouiCOM.BoFormItemTypes.it_CHECK_BOX)

        Public Event et_ITEM_PRESSED As ItemEventHandler

        Public Property AffectsFormMode As Boolean = True
        Public Property DataSourceTableName As String
        Public Property DataSourceUID As String
        Public Property Description As String = ""
        Public Property DisplayDesc As Boolean
        Public Property FontSize As Integer = -1
        Public Property FromPane As Integer
        Public Property ToPane As Integer
        Public Property LinkTo As String = ""
        Public Property RightJustified As Boolean
        Public Property TextStyle As SAPbouiCOM.BoTextStyle
        Public Property TypeDataSource As SAPbouiCOM.BoDataType = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        ''' <summary>The values stored when checked and unchecked; empty keeps SAP's own.</summary>
        Public Property ValOn As String
        Public Property ValOff As String
        Public Property [WithEvents] As Boolean = True

        Public ReadOnly Property UniqueID As String
            Get
                Return Name
            End Get
        End Property
        Public Shadows Property Visible As Boolean
            Get
                Return _link.Visible
            End Get
            Set(value As Boolean)
                _link.Visible = value
            End Set
        End Property
        Public Shadows Property Enabled As Boolean
            Get
                Return _link.Enabled
            End Get
            Set(value As Boolean)
                _link.Enabled = value
            End Set
        End Property
        Public ReadOnly Property SBOForm As SAPbouiCOM.Form
            Get
                Return If(_link Is Nothing, Nothing, _link.Form)
            End Get
        End Property
        Public ReadOnly Property SBOItem As SAPbouiCOM.Item
            Get
                Return _link.Item
            End Get
        End Property
        Public ReadOnly Property SBOCheckBox As SAPbouiCOM.CheckBox
            Get
                Return CType(SBOItem.Specific, SAPbouiCOM.CheckBox)
            End Get
        End Property

        ''' <summary>The caption: the SAP item's once the form is shown.</summary>
        Public Overrides Property Text As String
            Get
                Return If(SBOForm Is Nothing, MyBase.Text, SBOCheckBox.Caption)
            End Get
            Set(value As String)
                MyBase.Text = value
                If SBOForm IsNot Nothing Then SBOCheckBox.Caption = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Shadows Property Checked As Boolean
            Get
                Return If(SBOForm Is Nothing, MyBase.Checked, SBOCheckBox.Checked)
            End Get
            Set(value As Boolean)
                MyBase.Checked = value
                If SBOForm IsNot Nothing Then SBOCheckBox.Checked = value
            End Set
        End Property

        Private ReadOnly Property Link As ItemLink Implements IItemAdapter.Link
            Get
                Return _link
            End Get
        End Property

        Private Sub Attach() Implements IItemAdapter.Attach
            SBOCheckBox.Caption = MyBase.Text
            If Not String.IsNullOrEmpty(ValOn) Then SBOCheckBox.ValOn = ValOn
            If Not String.IsNullOrEmpty(ValOff) Then SBOCheckBox.ValOff = ValOff
            _link.Bind(SBOCheckBox.DataBind, DataSourceTableName, DataSourceUID, TypeDataSource, 1)
            If MyBase.Checked Then SBOCheckBox.Checked = True
        End Sub

        Private Sub RaiseItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Implements IItemAdapter.RaiseItemEvent
            If [WithEvents] AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED Then RaiseEvent et_ITEM_PRESSED(FormUID, pVal, BubbleEvent)
        End Sub
    End Class

    ''' <summary>A tab control whose pages are SAP folders (UID the page's name); choosing one shows its pane, the page's index plus one.</summary>
    Public Class FolderAdapter
        Inherits TabControl

        Private _owner As FormAdapter

        Public Property SelectedTabName As String

        Friend Sub AddLayout(root As XElement, position As System.Drawing.Point)
            For i = 0 To TabPages.Count - 1
                root.Add(New XElement("item",
                    New XAttribute("uid", TabPages(i).Name), New XAttribute("type", CInt(SAPbouiCOM.BoFormItemTypes.it_FOLDER)),
                    New XAttribute("left", position.X + i * ItemSize.Width), New XAttribute("top", position.Y),
                    New XAttribute("width", ItemSize.Width), New XAttribute("height", ItemSize.Height),
                    New XAttribute("from_pane", 0), New XAttribute("to_pane", 0),
                    New XAttribute("description", ""), New XAttribute("linkto", ""), New XAttribute("affects_form_mode", False)))
            Next
        End Sub

        Friend Sub Attach(owner As FormAdapter)
            _owner = owner
            For i = 0 To TabPages.Count - 1
                Dim folder = CType(owner.SBOForm.Items.Item(TabPages(i).Name).Specific, SAPbouiCOM.Folder)
                folder.Caption = TabPages(i).Text
                If i > 0 Then folder.GroupWith(TabPages(0).Name)
            Next
        End Sub

        Friend Sub OnItemEvent(pVal As SAPbouiCOM.ItemEvent)
            If pVal.BeforeAction OrElse pVal.EventType <> SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED Then Return
            For i = 0 To TabPages.Count - 1
                If TabPages(i).Name = pVal.ItemUID Then
                    SelectedIndex = i
                    SelectedTabName = TabPages(i).Name
                    _owner.PaneLevel = i + 1
                End If
            Next
        End Sub
    End Class

End Namespace
