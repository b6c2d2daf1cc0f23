' Shows a web page inside an SAP Business One form. Show opens the form, subscribes to application
' item events, creates or reuses a web-browser item, and sizes it. The event handler reacts only
' to this form: it resizes the browser after each form resize and drops the event subscription
' before the form unloads.
Imports SAPbouiCOM

Namespace Helpers
    Public Class LORLEZAWebBrowser
        Private WithEvents _Application As Application
        Private _ItemWebBrowser As Item
        Private _WebBrowser As WebBrowser

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Sub Show(Url As String)
            Try
                MyBase.Show()
                ' Assigning the WithEvents field is what connects _Application_ItemEvent. Errors
                ' anywhere in Show are reported in a message box, not rethrown.
                _Application = MyBase.SBOApplication
                LoadWebBrowser(Url)
                RedimensionaControles()
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
            End Try
        End Sub

        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            If MyBase.SBOForm IsNot Nothing Then
                If FormUID = MyBase.SBOForm.UniqueID Then
                    If pVal.BeforeAction Then
                        If pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                            ' Setting _Application to Nothing detaches the handler, so a closed
                            ' form stops receiving application-wide item events.
                            DisposeFRM()
                        End If
                    Else
                        If pVal.EventType = BoEventTypes.et_FORM_RESIZE Then
                            RedimensionaControles()
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Must run after CreateWebBrowser, because it reads _ItemWebBrowser. The browser fills the
        ''' form less a 40-pixel margin. The URL text box gets the browser width minus the label
        ''' width, so the label and text box together span the browser.
        ''' </summary>
        Private Sub RedimensionaControles()
            Dim cWidthTXT As Int32

            _ItemWebBrowser.Height = MyBase.SBOForm.Height - _ItemWebBrowser.Top - 40
            _ItemWebBrowser.Width = MyBase.Width - 40

            cWidthTXT = _ItemWebBrowser.Width - lblUrl.Width
            txtUrl.SBOItem.Width = cWidthTXT
        End Sub

        Private Sub DisposeFRM()
            _Application = Nothing
        End Sub

        Public Sub LoadWebBrowser(Url As String)
            Try
                MyBase.SBOForm.Freeze(True)
                CreateWebBrowser(Url)
            Catch ex As Exception
                Throw
            Finally
                ' Finally unfreezes the form even when creation throws; the exception then passes
                ' on to the caller.
                MyBase.SBOForm.Freeze(False)
            End Try

        End Sub

        Private Sub CreateWebBrowser(Url As String)
            Dim oItem As Item
            Dim oValue As Object
            ' The item is added only on the first call, with UID "_WB"; later calls only change
            ' the URL.
            If _ItemWebBrowser Is Nothing Then
                oItem = lblUrl.SBOItem
                _ItemWebBrowser = MyBase.SBOForm.Items.Add("_WB", BoFormItemTypes.it_WEB_BROWSER)
                _ItemWebBrowser.Visible = True
                _ItemWebBrowser.Top = oItem.Top + 20
                _ItemWebBrowser.Left = oItem.Left
                _ItemWebBrowser.Height = MyBase.Height - 60
                _ItemWebBrowser.Width = MyBase.Width - 40
                _ItemWebBrowser.FromPane = oItem.FromPane
                _ItemWebBrowser.ToPane = oItem.ToPane
                _ItemWebBrowser.LinkTo = txtUrl.UniqueID
            End If

            _WebBrowser = _ItemWebBrowser.Specific

            oValue = _WebBrowser.Url
            ' Url is written back in the type it already holds, either a Uri or a string.
            If oValue.GetType() Is GetType(System.Uri) Then
                oValue = New System.Uri(Url)
            Else
                oValue = Url
            End If

            _WebBrowser.Url = oValue

            txtUrl.String = Url

        End Sub

    End Class
End Namespace
