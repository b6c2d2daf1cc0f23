' Stand-in for the SAP Business One UI API (SAPbouiCOM): the kinds of item (EditText, Button, ComboBox, CheckBox, Folder, ...) and Choose From Lists.

Partial Public Class StaticText
    Friend ReadOnly Owner As Item
    Public Property Caption As String = ""

    Friend Sub New(it As Item)
        Owner = it
    End Sub
End Class

Partial Public Class Button
    Friend ReadOnly Owner As Item
    Public Property Caption As String = ""
    Public Property Type As BoButtonTypes = BoButtonTypes.bt_Caption
    Public Property Image As String = ""

    Friend Sub New(it As Item)
        Owner = it
    End Sub
End Class

Partial Public Class PictureBox
    Friend ReadOnly Owner As Item
    Public Property Picture As String = ""

    Friend Sub New(it As Item)
        Owner = it
    End Sub
End Class

Partial Public Class WebBrowser
    Friend ReadOnly Owner As Item
    Public Property Url As Object = ""

    Friend Sub New(it As Item)
        Owner = it
    End Sub
End Class

''' <summary>A text box. Setting Value or String is the user's typing: et_VALIDATE, then et_LOST_FOCUS, each before/after.</summary>
Partial Public Class EditText
    Friend ReadOnly Owner As Item
    Private _value As String = ""
    Private _raising As Boolean
    Public ReadOnly Property DataBind As DataBind
    Public Property ChooseFromListUID As String = ""
    Public Property ChooseFromListAlias As String = ""

    Friend Sub New(it As Item)
        Owner = it
        DataBind = New DataBind(it)
    End Sub

    Friend Function GetText() As String
        Dim v As String = Nothing
        If DataBind.Read(v) Then Return v
        Return _value
    End Function

    Friend Sub SetText(v As String)
        If Not DataBind.Write(If(v, "")) Then _value = If(v, "")
    End Sub

    Private Sub TypeText(v As String)
        v = If(v, "")
        If v = GetText() Then Return
        If _raising Then
            SetText(v)
            Return
        End If
        _raising = True
        Try
            If Owner.Form.Act(BoEventTypes.et_VALIDATE, Owner.UniqueID, Sub() SetText(v)) Then
                Owner.Form.Act(BoEventTypes.et_LOST_FOCUS, Owner.UniqueID, Nothing)
            End If
            If Active Then Owner.Form.FocusValue = GetText()
        Finally
            _raising = False
        End Try
    End Sub

    Public Property Value As String
        Get
            Return GetText()
        End Get
        Set(v As String)
            TypeText(v)
        End Set
    End Property

    Public Property [String] As String
        Get
            Return GetText()
        End Get
        Set(v As String)
            TypeText(v)
        End Set
    End Property
End Class

''' <summary>A drop-down list. Select is the user's choice: the focus moves to it, et_COMBO_SELECT before/after.</summary>
Partial Public Class ComboBox
    Friend ReadOnly Owner As Item
    Private _value As String = ""
    Public ReadOnly Property DataBind As DataBind
    Public ReadOnly Property ValidValues As New ValidValues()

    ''' <summary>True when the combo has the focus (it is its form's ActiveItem).</summary>
    Public Property Active As Boolean
        Get
            Return Owner.HasFocus
        End Get
        Set(value As Boolean)
            Owner.HasFocus = value
        End Set
    End Property

    Friend Sub New(it As Item)
        Owner = it
        DataBind = New DataBind(it)
    End Sub

    Friend Function GetText() As String
        Dim v As String = Nothing
        If DataBind.Read(v) Then Return v
        Return _value
    End Function

    Friend Sub SetText(v As String)
        If Not DataBind.Write(If(v, "")) Then _value = If(v, "")
    End Sub

    Public ReadOnly Property Value As String
        Get
            Return GetText()
        End Get
    End Property

    ''' <summary>The valid value chosen, or Nothing when the value is not among them.</summary>
    Public ReadOnly Property Selected As ValidValue
        Get
            Dim v = GetText()
            Return ValidValues.List.FirstOrDefault(Function(x) x.Value = v)
        End Get
    End Property

    Public Sub [Select](Index As Object, Optional SearchKey As BoSearchKey = BoSearchKey.psk_Index)
        Dim vv = ValidValues.Find(Index, SearchKey)
        Owner.Form.MoveFocus(Owner.UniqueID)
        If vv.Value = GetText() Then Return
        Owner.Form.Act(BoEventTypes.et_COMBO_SELECT, Owner.UniqueID, Sub() SetText(vv.Value))
    End Sub
End Class

Partial Public Interface IValidValue
    ReadOnly Property Value As String
    ReadOnly Property Description As String
End Interface

Partial Public Class ValidValue
    Implements IValidValue

    Public ReadOnly Property Value As String Implements IValidValue.Value
    Public ReadOnly Property Description As String Implements IValidValue.Description
    ''' <summary>Listed from the user field the combo is bound to.</summary>
    Friend Property FromField As Boolean

    Friend Sub New(v As String, d As String)
        Value = v
        Description = d
    End Sub
End Class

Partial Public Class ValidValues
    Implements IEnumerable

    Friend ReadOnly List As New List(Of ValidValue)

    Public Function Add(Value As String, Description As String) As ValidValue
        Value = If(Value, "")
        ' A value listed from the bound user field gives way to the add-on's own entry.
        List.RemoveAll(Function(x) x.Value = Value AndAlso x.FromField)
        If List.Any(Function(x) x.Value = Value) Then Throw New ArgumentException("Valid value already exists: " & Value)
        Dim vv As New ValidValue(Value, If(Description, ""))
        List.Add(vv)
        Return vv
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>By position (a number) or by value (a string).</summary>
    Public Function Item(Index As Object) As ValidValue
        Return Find(Index, If(TypeOf Index Is String, BoSearchKey.psk_ByValue, BoSearchKey.psk_Index))
    End Function

    Public Sub Remove(Index As Object, Optional SearchKey As BoSearchKey = BoSearchKey.psk_Index)
        List.Remove(Find(Index, SearchKey))
    End Sub

    Friend Function Find(Index As Object, SearchKey As BoSearchKey) As ValidValue
        Dim vv As ValidValue
        Select Case SearchKey
            Case BoSearchKey.psk_ByValue : vv = List.FirstOrDefault(Function(x) x.Value = CStr(Index))
            Case BoSearchKey.psk_ByDescription : vv = List.FirstOrDefault(Function(x) x.Description = CStr(Index))
            Case Else
                Dim i = CInt(Index)
                vv = If(i >= 0 AndAlso i < List.Count, List(i), Nothing)
        End Select
        If vv Is Nothing Then Throw New ArgumentException("Valid value not found: " & CStr(Index))
        Return vv
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return List.ToList().GetEnumerator()
    End Function
End Class

''' <summary>A check box. Setting Checked is the user's click: et_ITEM_PRESSED before/after.</summary>
Partial Public Class CheckBox
    Friend ReadOnly Owner As Item
    Private _checked As Boolean
    Private _raising As Boolean
    Public ReadOnly Property DataBind As DataBind
    Public Property Caption As String = ""
    Public Property ValOn As String = "Y"
    Public Property ValOff As String = "N"

    Friend Sub New(it As Item)
        Owner = it
        DataBind = New DataBind(it)
    End Sub

    Friend Sub SetChecked(v As Boolean)
        If Not DataBind.Write(If(v, ValOn, ValOff)) Then _checked = v
    End Sub

    Public Property Checked As Boolean
        Get
            Dim v As String = Nothing
            If DataBind.Read(v) Then Return v = ValOn
            Return _checked
        End Get
        Set(v As Boolean)
            If v = Checked Then Return
            If _raising Then
                SetChecked(v)
                Return
            End If
            _raising = True
            Try
                Owner.Form.Act(BoEventTypes.et_ITEM_PRESSED, Owner.UniqueID, Sub() SetChecked(v))
            Finally
                _raising = False
            End Try
        End Set
    End Property
End Class

''' <summary>A tab. Select is the user's click on it.</summary>
Partial Public Class Folder
    Friend ReadOnly Owner As Item
    Private _selected As Boolean
    Public Property Caption As String = ""
    Public Property GroupWithUID As String = ""

    Friend Sub New(it As Item)
        Owner = it
    End Sub

    Public Sub GroupWith(UID As String)
        GroupWithUID = UID
    End Sub

    ''' <summary>Selecting a tab leaves the other tabs of the form unselected.</summary>
    Public Property Selected As Boolean
        Get
            Return _selected
        End Get
        Friend Set(v As Boolean)
            ' Selecting a tab here unselects every tab on the form, whatever GroupWith recorded.
            ' In the SAP Business One client, only folders grouped with GroupWith deselect one
            ' another, the way option buttons do.
            If v Then
                For Each it As Item In Owner.Form.Items
                    Dim f = TryCast(it.Specific, Folder)
                    If f IsNot Nothing Then f._selected = False
                Next
            End If
            _selected = v
        End Set
    End Property

    Public Sub [Select]()
        Owner.Click()
    End Sub
End Class

Partial Public Class ChooseFromListCreationParams
    Public Property UniqueID As String = ""
    Public Property ObjectType As String = ""
    Public Property MultiSelection As Boolean
End Class

Partial Public Class ChooseFromList
    Public ReadOnly Property UniqueID As String
    Public ReadOnly Property ObjectType As String
    Public ReadOnly Property MultiSelection As Boolean

    Friend Sub New(p As ChooseFromListCreationParams)
        UniqueID = p.UniqueID
        ObjectType = p.ObjectType
        MultiSelection = p.MultiSelection
    End Sub

End Class

Partial Public Class ChooseFromListCollection
    Private ReadOnly _list As New List(Of ChooseFromList)

    Public Function Add(CreationParams As ChooseFromListCreationParams) As ChooseFromList
        If _list.Any(Function(x) x.UniqueID = CreationParams.UniqueID) Then Throw New ArgumentException("Choose From List already exists: " & CreationParams.UniqueID)
        Dim c As New ChooseFromList(CreationParams)
        _list.Add(c)
        Return c
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Object) As ChooseFromList
        If TypeOf Index Is String Then
            Dim c = _list.FirstOrDefault(Function(x) x.UniqueID = CStr(Index))
            If c Is Nothing Then Throw New ArgumentException("Choose From List not found: " & CStr(Index))
            Return c
        End If
        Return _list(CInt(Index))
    End Function
End Class
