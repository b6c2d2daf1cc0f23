' Stand-in for the SAP Business One UI API (SAPbouiCOM): the members only the form library (stubs/B1.Forms) and its test use.

Partial Public Class Button
    ''' <summary>The Choose From List the button opens.</summary>
    Public Property ChooseFromListUID As String = ""
End Class

Partial Public Class Form
    ''' <summary>The UID of the item that has the focus.</summary>
    Public Property ActiveItem As String = ""
End Class

Partial Public Class EditText
    ''' <summary>True when the field has the focus (it is its form's ActiveItem).</summary>
    Public Property Active As Boolean
        Get
            Return Owner.HasFocus
        End Get
        Set(value As Boolean)
            Owner.HasFocus = value
        End Set
    End Property
End Class

Partial Public Class Application
    ''' <summary>Types the keys into the active field of the active form as the user does: et_KEY_DOWN before, the character, et_KEY_DOWN after, for each key.</summary>
    Public Sub SendKeys(Keys As String)
        Dim f = Forms.ActiveForm
        Dim edit = DirectCast(f.Items.Item(f.ActiveItem).Specific, EditText)
        For Each c In Keys
            If Not f.Raise(BoEventTypes.et_KEY_DOWN, f.ActiveItem, True, charPressed:=AscW(c)) Then Continue For
            edit.SetText(edit.GetText() & c)
            f.Raise(BoEventTypes.et_KEY_DOWN, f.ActiveItem, False, charPressed:=AscW(c))
        Next
    End Sub
End Class
