' Replacement for the B1.Forms form library: FormAdapter, a Windows Forms form that on Show opens the matching SAP form in the UI stand-in, one item per control adapter.
Imports System.Windows.Forms

Namespace B1.Forms.Adapters

    Public Class FormAdapter
        Inherits System.Windows.Forms.Form

        ''' <summary>Border names the designers use; the numbers are SAP's form border styles.</summary>
        Public Enum Border
            DialogBox = 4
        End Enum

        Private Shared _lastUid As Integer
        Private _sboForm As SAPbouiCOM.Form
        Private _title As String = ""
        Private _paneLevel As Integer = 1
        Private _closing As Boolean
        Private _closed As Boolean

        Public Event et_FORM_LOAD(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Public Event et_FORM_RESIZE(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)

        Public Property LocationCenter As Boolean
        Public Property BorderType As SAPbouiCOM.BoFormBorderStyle = SAPbouiCOM.BoFormBorderStyle.fbs_Sizable
        Public Property [WithEvents] As Boolean
        ''' <summary>False keeps the form's layout out of the form cache.</summary>
        Public Property Cacheable As Boolean = True

        Public ReadOnly Property SBOApplication As SAPbouiCOM.Application
            Get
                Return ApplicationAdapter.GetApplication()
            End Get
        End Property

        Public ReadOnly Property SBOCompany As SAPbobsCOM.Company
            Get
                Return ApplicationAdapter.GetCompany()
            End Get
        End Property

        ''' <summary>The SAP form, opened on first use (or on Show); Nothing once it is closed.</summary>
        Public ReadOnly Property SBOForm As SAPbouiCOM.Form
            Get
                If _sboForm Is Nothing AndAlso Not _closed Then CreateSBOForm()
                Return _sboForm
            End Get
        End Property

        Public ReadOnly Property UniqueID As String
            Get
                Return If(_sboForm Is Nothing, Nothing, _sboForm.UniqueID)
            End Get
        End Property

        Public Property Title As String
            Get
                Return If(_sboForm Is Nothing, _title, _sboForm.Title)
            End Get
            Set(value As String)
                _title = value
                Text = value
                If _sboForm IsNot Nothing Then _sboForm.Title = value
            End Set
        End Property

        Public Property PaneLevel As Integer
            Get
                Return If(_sboForm Is Nothing, _paneLevel, _sboForm.PaneLevel)
            End Get
            Set(value As Integer)
                _paneLevel = value
                If _sboForm IsNot Nothing Then _sboForm.PaneLevel = value
            End Set
        End Property

        ''' <summary>Opens the SAP form built from the form's layout, shows the window and raises et_FORM_LOAD.</summary>
        Public Shadows Sub Show()
            If SBOForm Is Nothing Then Throw New InvalidOperationException("The form is closed.")
            FormBorderStyle = If(BorderType = SAPbouiCOM.BoFormBorderStyle.fbs_Sizable, System.Windows.Forms.FormBorderStyle.Sizable,
                If(BorderType = SAPbouiCOM.BoFormBorderStyle.fbs_FixedNoTitle, System.Windows.Forms.FormBorderStyle.None, System.Windows.Forms.FormBorderStyle.FixedDialog))
            If LocationCenter Then StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Drawing.Size(_sboForm.Width, _sboForm.Height)
            MyBase.Show()
            RaiseFormEvent(SAPbouiCOM.BoEventTypes.et_FORM_LOAD)
        End Sub

        Private Sub CreateSBOForm()
            Dim layout = XElement.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(ApplicationAdapter.GetCachedLayout(Me).XmlBase64)))
            _lastUid += 1
            Dim uid = String.Format("{0}_{1}", ApplicationAdapter.AddOnNamespace, _lastUid)
            Dim f = SBOApplication.Forms.Add(layout.@type, uid)
            f.Title = _title
            f.Width = Width
            f.Height = Height
            f.BorderStyle = BorderType
            If LocationCenter Then
                f.Left = Math.Max(0, (Screen.PrimaryScreen.Bounds.Width - f.Width) \ 2)
                f.Top = Math.Max(0, (Screen.PrimaryScreen.Bounds.Height - f.Height) \ 2)
            End If
            For Each e In layout.Elements("item")
                Dim item = f.Items.Add(e.@uid, CType(CInt(e.@type), SAPbouiCOM.BoFormItemTypes))
                item.Left = CInt(e.@left)
                item.Top = CInt(e.@top)
                item.Width = CInt(e.@width)
                item.Height = CInt(e.@height)
                item.FromPane = CInt(e.@from_pane)
                item.ToPane = CInt(e.@to_pane)
                item.Description = e.@description
                item.LinkTo = e.@linkto
                item.AffectsFormMode = CBool(e.@affects_form_mode)
                If e.@text_style IsNot Nothing Then item.TextStyle = CInt(e.@text_style)
                If e.@font_size IsNot Nothing Then item.FontSize = CInt(e.@font_size)
            Next
            f.PaneLevel = _paneLevel
            _sboForm = f
            ApplicationAdapter.OpenForms(uid) = Me
            For Each c In FormLayout.Adapters(Controls)
                If TypeOf c Is IItemAdapter Then
                    DirectCast(c, IItemAdapter).Link.Attach(Me)
                    DirectCast(c, IItemAdapter).Attach()
                Else
                    DirectCast(c, FolderAdapter).Attach(Me)
                End If
            Next
        End Sub

        ''' <summary>Raises a form event through the UI stand-in, before and after, as the client does.</summary>
        Private Sub RaiseFormEvent(type As SAPbouiCOM.BoEventTypes)
            If _sboForm.Raise(type, "", True) Then _sboForm.Raise(type, "", False)
        End Sub

        ''' <summary>Hands an item event of this form to the form's own events or to the adapter of the item.</summary>
        Friend Sub DispatchItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
            If String.IsNullOrEmpty(pVal.ItemUID) Then
                Select Case pVal.EventType
                    Case SAPbouiCOM.BoEventTypes.et_FORM_LOAD
                        RaiseEvent et_FORM_LOAD(FormUID, pVal, BubbleEvent)
                    Case SAPbouiCOM.BoEventTypes.et_FORM_RESIZE
                        RaiseEvent et_FORM_RESIZE(FormUID, pVal, BubbleEvent)
                    Case SAPbouiCOM.BoEventTypes.et_FORM_CLOSE
                        If Not pVal.BeforeAction Then OnSBOFormClosed()
                End Select
                Return
            End If
            For Each c In FormLayout.Adapters(Controls)
                If c.Name = pVal.ItemUID AndAlso TypeOf c Is IItemAdapter Then
                    DirectCast(c, IItemAdapter).RaiseItemEvent(FormUID, pVal, BubbleEvent)
                ElseIf TypeOf c Is FolderAdapter Then
                    DirectCast(c, FolderAdapter).OnItemEvent(pVal)
                End If
            Next
        End Sub

        ''' <summary>The SAP form is closed: the window closes too.</summary>
        Private Sub OnSBOFormClosed()
            ApplicationAdapter.OpenForms.Remove(UniqueID)
            _closed = True
            _sboForm = Nothing
            If _closing Then Return
            _closing = True
            Close()
        End Sub

        ''' <summary>The window is resized: the SAP form takes the new size inside the frame and raises et_FORM_RESIZE.</summary>
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _sboForm Is Nothing OrElse (_sboForm.Width = ClientSize.Width AndAlso _sboForm.Height = ClientSize.Height) Then Return
            _sboForm.Width = ClientSize.Width
            _sboForm.Height = ClientSize.Height
            RaiseFormEvent(SAPbouiCOM.BoEventTypes.et_FORM_RESIZE)
        End Sub

        ''' <summary>Inside a form class Right(text, length) is the string function, as the forms' code uses it.</summary>
        Protected Shadows Function Right(text As String, length As Integer) As String
            Return Strings.Right(text, length)
        End Function

        ''' <summary>The window is closed: the SAP form closes too.</summary>
        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            If _closing Then Return
            _closing = True
            If _sboForm IsNot Nothing Then _sboForm.Close()
        End Sub

    End Class

End Namespace
