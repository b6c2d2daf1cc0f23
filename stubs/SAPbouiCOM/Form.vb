' Stand-in for the SAP Business One UI API (SAPbouiCOM): a form of the client, its items and their bindings; a user's action raises SAP's before/after item events.

Partial Public Class Form
    Friend ReadOnly App As Application
    Private _closing As Boolean

    Public ReadOnly Property UniqueID As String
    Public ReadOnly Property Type As Integer
    Public ReadOnly Property TypeEx As String
    Public Property Title As String = ""
    Public Property Mode As BoFormMode = BoFormMode.fm_OK_MODE
    Public Property PaneLevel As Integer = 1
    Public Property Visible As Boolean = True
    Public Property Left As Integer
    Public Property Top As Integer
    Public Property Width As Integer = 400
    Public Property Height As Integer = 300
    Public Property BorderStyle As BoFormBorderStyle = BoFormBorderStyle.fbs_Sizable
    Public ReadOnly Property Items As Items
    Public ReadOnly Property DataSources As New DataSources()
    Public ReadOnly Property ChooseFromLists As New ChooseFromListCollection()

    ''' <summary>The key field of the form's main data source (DBDataSources.Item(0)) for find and browse, on the client's own forms.</summary>
    Friend Property KeyField As String = ""
    ''' <summary>The business object type of the client's own document forms (e.g. "13").</summary>
    Friend Property ObjectType As String = ""
    Friend Property Closed As Boolean
    ''' <summary>The value of the active item (ActiveItem) when it got the focus.</summary>
    Friend Property FocusValue As String

    Friend Sub New(app As Application, uid As String, formType As String)
        Me.App = app
        UniqueID = uid
        TypeEx = formType
        Dim n As Integer
        If Integer.TryParse(formType, n) Then Type = n
        Items = New Items(Me)
    End Sub

    ''' <summary>Stops and resumes repainting; the client has no window to repaint.</summary>
    Public Sub Freeze(newVal As Boolean)
    End Sub

    ''' <summary>Makes the form the active one (et_FORM_ACTIVATE after).</summary>
    Public Sub [Select]()
        CheckOpen()
        App.Forms.Activate(Me)
        Raise(BoEventTypes.et_FORM_ACTIVATE, "", False)
    End Sub

    Public Sub Update()
        CheckOpen()
    End Sub

    ''' <summary>Closes the form: et_FORM_CLOSE and et_FORM_UNLOAD before (a handler may stop it), then both after.</summary>
    Public Sub Close()
        CheckOpen()
        If _closing Then Return
        _closing = True
        Try
            If Not Raise(BoEventTypes.et_FORM_CLOSE, "", True) Then Return
            If Not Raise(BoEventTypes.et_FORM_UNLOAD, "", True) Then Return
            Closed = True
            App.Forms.Remove(Me)
            Raise(BoEventTypes.et_FORM_UNLOAD, "", False)
            Raise(BoEventTypes.et_FORM_CLOSE, "", False)
        Finally
            _closing = False
        End Try
    End Sub

    Private Sub CheckOpen()
        If Closed Then Throw New InvalidOperationException("Form is closed: " & UniqueID)
    End Sub

    ''' <summary>The focus moves to the item ("" for none). The edit field or combo that had it is left first, as in the client:
    ''' et_VALIDATE when its value changed since it got the focus, then et_LOST_FOCUS, each before and after.</summary>
    Friend Sub MoveFocus(itemUID As String)
        Dim leftUID = ActiveItem
        If leftUID = itemUID Then Return
        Dim oldValue = FocusValue
        Dim newValue = ValueOf(leftUID)
        ActiveItem = itemUID
        FocusValue = ValueOf(itemUID)
        If newValue Is Nothing Then Return
        If newValue <> oldValue Then Act(BoEventTypes.et_VALIDATE, leftUID, Nothing)
        Act(BoEventTypes.et_LOST_FOCUS, leftUID, Nothing)
    End Sub

    ''' <summary>The value of an edit field or combo; Nothing for other items.</summary>
    Private Function ValueOf(itemUID As String) As String
        Dim s = Items.Cast(Of Item)().FirstOrDefault(Function(x) x.UniqueID = itemUID)?.Specific
        If TypeOf s Is EditText Then Return DirectCast(s, EditText).GetText()
        If TypeOf s Is ComboBox Then Return DirectCast(s, ComboBox).GetText()
        Return Nothing
    End Function

    ''' <summary>Raises one item event of this form; returns BubbleEvent.</summary>
    Friend Function Raise(type As BoEventTypes, itemUID As String, before As Boolean, Optional colUID As String = "", Optional row As Integer = -1, Optional charPressed As Integer = 0, Optional modifiers As BoModifiersEnum = BoModifiersEnum.mt_None) As Boolean
        Dim e As New ItemEvent With {
            .EventType = type, .BeforeAction = before, .ActionSuccess = Not before,
            .FormUID = UniqueID, .FormType = Me.Type, .FormTypeEx = TypeEx, .FormMode = CInt(Mode),
            .ItemUID = If(itemUID, ""), .ColUID = If(colUID, ""), .Row = row,
            .CharPressed = charPressed, .Modifiers = modifiers}
        Return App.RaiseItem(e)
    End Function

    ''' <summary>The objects that a Choose From List offers, by object type: table and key field.</summary>
    Private Shared ReadOnly ListObjects As New Dictionary(Of String, String()) From {{"2", {"OCRD", "CardCode"}}, {"171", {"OHEM", "empID"}}}

    ''' <summary>A user's pick in the Choose From List of an item (EditText or Button with ChooseFromListUID): et_CHOOSE_FROM_LIST
    ''' before, then after with the picked rows of the list's object in SelectedObjects (Nothing when nothing is picked).</summary>
    Friend Sub ChooseFromList(itemUID As String, ParamArray keys() As String)
        Dim cflUID As String = Items.Item(itemUID).Specific.ChooseFromListUID
        Dim tableAndKey = ListObjects(ChooseFromLists.Item(cflUID).ObjectType)
        Dim e As New ItemEvent With {.EventType = BoEventTypes.et_CHOOSE_FROM_LIST, .BeforeAction = True, .FormUID = UniqueID, .FormType = Type,
            .FormTypeEx = TypeEx, .FormMode = CInt(Mode), .ItemUID = itemUID, .ChooseFromListUID = cflUID}
        If Not App.RaiseItem(e) Then Return
        Dim picked As DataTable = Nothing
        If keys.Length > 0 Then
            Dim key = "CAST(""" & tableAndKey(1) & """ AS varchar)"
            picked = New DataTable(cflUID)
            picked.Table = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM """ & tableAndKey(0) & """ WHERE " & key & " = ANY(@p0) ORDER BY array_position(@p0, " & key & ")", New Object() {keys})
        End If
        App.RaiseItem(New ItemEvent With {.EventType = e.EventType, .BeforeAction = False, .ActionSuccess = True, .FormUID = UniqueID, .FormType = Type,
            .FormTypeEx = TypeEx, .FormMode = CInt(Mode), .ItemUID = itemUID, .ChooseFromListUID = cflUID, .SelectedObjects = picked})
    End Sub

    ''' <summary>A user's action: the event before, the action (unless a handler set BubbleEvent False), the event after. Once a
    ''' handler has closed the form, the action goes no further (False), as in the client.</summary>
    Friend Function Act(type As BoEventTypes, itemUID As String, action As System.Action, Optional colUID As String = "", Optional row As Integer = -1, Optional modifiers As BoModifiersEnum = BoModifiersEnum.mt_None) As Boolean
        If Not Raise(type, itemUID, True, colUID, row, 0, modifiers) OrElse Closed Then Return False
        If action IsNot Nothing Then action()
        If Not Closed Then Raise(type, itemUID, False, colUID, row, 0, modifiers)
        Return Not Closed
    End Function

    ''' <summary>Empties the data sources to one new record (add mode), blank in find mode.</summary>
    Friend Sub ClearRecord()
        For Each ds As DBDataSource In DataSources.DBDataSources
            ds.Clear()
            ds.InsertRecord(0, Mode <> BoFormMode.fm_FIND_MODE)
        Next
    End Sub

    ''' <summary>Loads the record whose key field has the given value into the main data source, with the form data event pair.</summary>
    Friend Function LoadRecord(key As String) As Boolean
        Dim info As New BusinessObjectInfo With {
            .EventType = BoEventTypes.et_FORM_DATA_LOAD, .BeforeAction = True, .FormUID = UniqueID, .FormTypeEx = TypeEx,
            .Type = ObjectType, .ObjectKey = "<DocumentParams><" & KeyField & ">" & key & "</" & KeyField & "></DocumentParams>"}
        If Not App.RaiseFormData(info) Then Return False
        Dim cons As New Conditions()
        Dim c = cons.Add()
        c.Alias = KeyField
        c.Operation = BoConditionOperation.co_EQUAL
        c.CondVal = key
        DataSources.DBDataSources.Item(0).Query(cons)
        Mode = BoFormMode.fm_OK_MODE
        App.RaiseFormData(New BusinessObjectInfo With {
            .EventType = info.EventType, .BeforeAction = False, .ActionSuccess = True, .FormUID = UniqueID, .FormTypeEx = TypeEx,
            .Type = ObjectType, .ObjectKey = info.ObjectKey})
        Return True
    End Function

    ''' <summary>Find mode: the first record whose fields equal the values typed (not blank) in the items bound to the main data source.</summary>
    Friend Sub Find()
        Dim main = DataSources.DBDataSources.Item(0)
        Dim cons As New Conditions()
        For Each it As Item In Items
            Dim b = it.Bind
            If b Is Nothing OrElse Not b.Bound OrElse b.TableName <> main.TableName Then Continue For
            Dim v = main.GetValue(b.Alias, 0)
            If v = main.BlankValue(b.Alias) Then Continue For
            If cons.Count > 0 Then cons.Item(cons.Count - 1).Relationship = BoConditionRelationship.cr_AND
            Dim c = cons.Add()
            c.Alias = b.Alias
            c.CondVal = v
        Next
        Dim probe = New DBDataSource(main.TableName)
        probe.Query(cons)
        If probe.Size = 0 Then
            App.StatusBar.SetText("No matching records found", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
            Return
        End If
        LoadRecord(probe.GetValue(KeyField, 0))
    End Sub

    ''' <summary>Data menu browse: first, previous, next or last record by the key field.</summary>
    Friend Sub Browse(menuUID As String)
        Dim main = DataSources.DBDataSources.Item(0)
        Dim all = New DBDataSource(main.TableName)
        all.Query()
        If all.Size = 0 Then Return
        Dim keys = Enumerable.Range(0, all.Size).Select(Function(i) all.GetValue(KeyField, i)).ToList()
        Dim current = If(Mode = BoFormMode.fm_OK_MODE AndAlso main.Size > 0, keys.IndexOf(main.GetValue(KeyField, 0)), -1)
        Dim pick As Integer
        Select Case menuUID
            Case "1290" : pick = 0
            Case "1291" : pick = keys.Count - 1
            Case "1288" : pick = If(current < 0 OrElse current = keys.Count - 1, 0, current + 1)
            Case Else : pick = If(current <= 0, keys.Count - 1, current - 1)
        End Select
        LoadRecord(keys(pick))
    End Sub
End Class

Partial Public Class Items
    Implements IEnumerable

    Private ReadOnly _form As Form
    Private ReadOnly _list As New List(Of Item)

    Friend Sub New(f As Form)
        _form = f
    End Sub

    Public Function Add(UniqueID As String, Type As BoFormItemTypes) As Item
        If _list.Any(Function(x) x.UniqueID = UniqueID) Then Throw New ArgumentException("Item already exists: " & UniqueID)
        Dim it As New Item(_form, UniqueID, Type)
        _list.Add(it)
        Return it
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    ''' <summary>By UID (a string) or by position (a number), as in the client.</summary>
    Public Function Item(Index As Object) As Item
        If TypeOf Index Is String Then
            Dim it = _list.FirstOrDefault(Function(x) x.UniqueID = CStr(Index))
            If it Is Nothing Then Throw New ArgumentException("Item not found: " & CStr(Index))
            Return it
        End If
        Return _list(CInt(Index))
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.ToList().GetEnumerator()
    End Function
End Class

Partial Public Interface IItem
    ReadOnly Property UniqueID As String
    Property FromPane As Integer
    Property ToPane As Integer
End Interface

Partial Public Class Item
    Implements IItem

    Friend ReadOnly Form As Form
    Private ReadOnly _specific As Object

    Public ReadOnly Property UniqueID As String Implements IItem.UniqueID
    Public ReadOnly Property Type As BoFormItemTypes
    Public Property Left As Integer
    Public Property Top As Integer
    Public Property Width As Integer = 80
    Public Property Height As Integer = 15

    ''' <summary>True when the item has the focus (it is its form's ActiveItem); setting it moves the focus to it, or away from it.</summary>
    Friend Property HasFocus As Boolean
        Get
            Return Form.ActiveItem = UniqueID
        End Get
        Set(value As Boolean)
            If value Then
                Form.MoveFocus(UniqueID)
            ElseIf HasFocus Then
                Form.MoveFocus("")
            End If
        End Set
    End Property
    Public Property FromPane As Integer Implements IItem.FromPane
    Public Property ToPane As Integer Implements IItem.ToPane
    Public Property Visible As Boolean = True
    Public Property Enabled As Boolean = True
    Public Property Description As String = ""
    Public Property LinkTo As String = ""
    Public Property AffectsFormMode As Boolean = True
    Public Property TextStyle As Integer
    Public Property FontSize As Integer
    Public Property BackColor As Integer
    Public Property RightJustified As Boolean
    Public Property DisplayDesc As Boolean

    Friend Sub New(f As Form, uid As String, t As BoFormItemTypes)
        Form = f
        UniqueID = uid
        Type = t
        Select Case t
            Case BoFormItemTypes.it_BUTTON : _specific = New Button(Me)
            Case BoFormItemTypes.it_STATIC : _specific = New StaticText(Me)
            Case BoFormItemTypes.it_EDIT, BoFormItemTypes.it_EXTEDIT : _specific = New EditText(Me)
            Case BoFormItemTypes.it_COMBO_BOX : _specific = New ComboBox(Me)
            Case BoFormItemTypes.it_CHECK_BOX : _specific = New CheckBox(Me)
            Case BoFormItemTypes.it_FOLDER : _specific = New Folder(Me)
            Case BoFormItemTypes.it_PICTURE : _specific = New PictureBox(Me)
            Case BoFormItemTypes.it_GRID : _specific = New Grid(Me)
            Case BoFormItemTypes.it_WEB_BROWSER : _specific = New WebBrowser(Me)
        End Select
    End Sub

    ''' <summary>The item's own object: EditText, Button, ComboBox, Grid, ... by its type.</summary>
    Public ReadOnly Property Specific As Object
        Get
            Return _specific
        End Get
    End Property

    Friend ReadOnly Property Bind As DataBind
        Get
            If TypeOf _specific Is EditText Then Return DirectCast(_specific, EditText).DataBind
            If TypeOf _specific Is ComboBox Then Return DirectCast(_specific, ComboBox).DataBind
            If TypeOf _specific Is CheckBox Then Return DirectCast(_specific, CheckBox).DataBind
            Return Nothing
        End Get
    End Property

    ''' <summary>A user's click: the focus moves to the item, et_CLICK, then for buttons, check boxes and folders et_ITEM_PRESSED with the item's action.</summary>
    Public Sub Click(Optional ClickType As BoCellClickType = BoCellClickType.ct_Regular)
        If Not Enabled OrElse Not Visible Then Throw New InvalidOperationException("Item cannot be clicked: " & UniqueID)
        Form.MoveFocus(UniqueID)
        If Not Form.Act(BoEventTypes.et_CLICK, UniqueID, Nothing) Then Return
        Select Case Type
            Case BoFormItemTypes.it_BUTTON
                Dim close = False
                If Not Form.Act(BoEventTypes.et_ITEM_PRESSED, UniqueID,
                                Sub()
                                    If UniqueID = "1" AndAlso Form.Mode = BoFormMode.fm_FIND_MODE AndAlso Form.KeyField <> "" Then Form.Find()
                                    close = UniqueID = "2"
                                End Sub) Then Return
                If close Then Form.Close()
            Case BoFormItemTypes.it_CHECK_BOX
                Dim cb = DirectCast(_specific, CheckBox)
                Form.Act(BoEventTypes.et_ITEM_PRESSED, UniqueID, Sub() cb.SetChecked(Not cb.Checked))
            Case BoFormItemTypes.it_FOLDER
                Form.Act(BoEventTypes.et_ITEM_PRESSED, UniqueID, Sub() DirectCast(_specific, Folder).Selected = True)
        End Select
    End Sub
End Class

''' <summary>Where an item's value lives: a DBDataSource's current record, or a UserDataSource when TableName is empty.</summary>
Partial Public Class DataBind
    Private ReadOnly _item As Item
    Public ReadOnly Property Bound As Boolean
    Public ReadOnly Property TableName As String = ""
    Public ReadOnly Property [Alias] As String = ""

    Friend Sub New(it As Item)
        _item = it
    End Sub

    Public Sub SetBound(Bound As Boolean, Optional TableName As String = "", Optional [Alias] As String = "")
        If Bound Then
            If String.IsNullOrEmpty(TableName) Then
                _item.Form.DataSources.UserDataSources.Item([Alias])
            Else
                _item.Form.DataSources.DBDataSources.Item(TableName).Fields.Item([Alias])
                ' A combo bound to a user field lists the field's valid values, as in the client.
                Dim combo = TryCast(_item.Specific, ComboBox)
                If combo IsNot Nothing AndAlso combo.ValidValues.Count = 0 AndAlso [Alias].StartsWith("U_") Then
                    For Each r As System.Data.DataRow In SAPbobsCOM.CompanyDatabase.Query("SELECT v.""FldValue"", v.""Descr"" FROM ""UFD1"" v JOIN ""CUFD"" f ON f.""TableID"" = v.""TableID"" AND f.""FieldID"" = v.""FieldID"" " &
                                                                                           "WHERE f.""TableID"" = @p0 AND f.""AliasID"" = @p1 ORDER BY v.""IndexID""", TableName, [Alias].Substring(2)).Rows
                        combo.ValidValues.Add(CStr(r(0)), Convert.ToString(r(1))).FromField = True
                    Next
                End If
            End If
        End If
        _Bound = Bound
        _TableName = If(TableName, "")
        _Alias = If([Alias], "")
    End Sub

    Friend Function Read(ByRef value As String) As Boolean
        If Not Bound Then Return False
        If TableName = "" Then
            value = _item.Form.DataSources.UserDataSources.Item([Alias]).Value
        Else
            Dim ds = _item.Form.DataSources.DBDataSources.Item(TableName)
            value = If(ds.Size = 0, "", ds.GetValue([Alias], ds.Offset))
        End If
        Return True
    End Function

    Friend Function Write(value As String) As Boolean
        If Not Bound Then Return False
        If TableName = "" Then
            _item.Form.DataSources.UserDataSources.Item([Alias]).Value = value
        Else
            Dim ds = _item.Form.DataSources.DBDataSources.Item(TableName)
            If ds.Size = 0 Then ds.InsertRecord(0)
            ' Typing stops at the size of the table field, as in the client.
            Dim size = ds.FieldSize([Alias])
            ds.SetValue([Alias], ds.Offset, If(size > 0 AndAlso value.Length > size, value.Substring(0, size), value))
        End If
        Return True
    End Function
End Class
