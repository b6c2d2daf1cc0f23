' Stand-in for the SAP Business One UI API (SAPbouiCOM): the client application, in process and without a window; its events, status bar, message box, menus and forms.
Imports System.Runtime.CompilerServices

<Assembly: InternalsVisibleTo("NorritecCTe.Tests")>
<Assembly: InternalsVisibleTo("B1.Forms")>

Partial Public Class Application
    Public Event ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
    Public Event MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean)
    Public Event RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean)
    Public Event FormDataEvent(ByRef BusinessObjectInfo As SAPbouiCOM.BusinessObjectInfo, ByRef BubbleEvent As Boolean)
    Public Event AppEvent(EventType As SAPbouiCOM.BoAppEventTypes)

    Public ReadOnly Property StatusBar As StatusBar
    Public ReadOnly Property Menus As Menus
    Public ReadOnly Property Forms As Forms
    Public ReadOnly Property Company As New Company()
    ''' <summary>The kind of client (desktop unless a test says otherwise) and whether it runs hosted (in the cloud).</summary>
    Friend ClientKind As BoClientType = BoClientType.ct_Desktop
    Friend Hosted As Boolean

    Public ReadOnly Property ClientType As BoClientType
        Get
            Return ClientKind
        End Get
    End Property

    Public ReadOnly Property IsHostedEnvironment As Boolean
        Get
            Return Hosted
        End Get
    End Property

    ''' <summary>Answers of the next message boxes, in order (a test's own call fills it); when empty the default button is chosen.</summary>
    Friend ReadOnly MessageBoxAnswers As New Queue(Of Integer)
    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Friend ReadOnly MessageBoxTexts As New List(Of String)

    Public Sub New()
        StatusBar = New StatusBar()
        Forms = New Forms(Me)
        Menus = New Menus(Me, Nothing)
        SystemMenus.Load(Me)
    End Sub

    ''' <summary>Shows a message box and returns the index (1 to 3) of the button chosen.</summary>
    Public Function MessageBox(Text As String, Optional DefaultBtn As Integer = 1, Optional Btn1Caption As String = "Ok", Optional Btn2Caption As String = "", Optional Btn3Caption As String = "") As Integer
        MessageBoxTexts.Add(Text)
        If MessageBoxAnswers.Count > 0 Then Return MessageBoxAnswers.Dequeue()
        Return DefaultBtn
    End Function

    Public Sub SetStatusBarMessage(Text As String, Optional Seconds As BoMessageTime = BoMessageTime.bmt_Medium, Optional IsError As Boolean = True)
        StatusBar.SetText(Text, Seconds, If(IsError, BoStatusBarMessageType.smt_Error, BoStatusBarMessageType.smt_Warning))
    End Sub

    ''' <summary>Takes the Windows messages of the type out of the client's message queue (or lets them through again); this client
    ''' has no window, so no message waits.</summary>
    Public Sub RemoveWindowsMessage(WindowsMessage As BoWindowsMessageType, Remove As Boolean)
    End Sub

    Public Function CreateObject(Type As BoCreatableObjectType) As Object
        Select Case Type
            Case BoCreatableObjectType.cot_MenuCreationParams : Return New MenuCreationParams()
            Case BoCreatableObjectType.cot_ChooseFromListCreationParams : Return New ChooseFromListCreationParams()
            Case Else : Throw New ArgumentException("Object type not supported: " & Type.ToString())
        End Select
    End Function

    ''' <summary>Runs a batch of SAP XML actions; menus are added (action type "add") or removed (type "remove").
    ''' A menu that exists already is left as it is, as the client only reports it in the batch results.</summary>
    Public Sub LoadBatchActions(ByRef XML As String)
        For Each menusEl In XDocument.Parse(XML).Root.Elements().Where(Function(e) e.Name.LocalName = "Menus")
            LoadMenuActions(menusEl, Nothing)
        Next
    End Sub

    Private Sub LoadMenuActions(menusEl As XElement, father As MenuItem)
        For Each action In menusEl.Elements().Where(Function(e) e.Name.LocalName = "action")
            Dim kind = If(CStr(action.Attribute("type")), "add").ToLowerInvariant()
            For Each m In action.Elements().Where(Function(e) e.Name.LocalName = "Menu")
                Dim uid = CStr(m.Attribute("UniqueID"))
                If kind = "remove" Then
                    If Menus.Exists(uid) Then Menus.RemoveEx(uid)
                    Continue For
                End If
                Dim target = father
                Dim fatherUid = CStr(m.Attribute("FatherUID"))
                If Not String.IsNullOrEmpty(fatherUid) Then target = Menus.Item(fatherUid)
                Dim item As MenuItem
                If Menus.Exists(uid) Then
                    item = Menus.Item(uid)
                Else
                    Dim p As New MenuCreationParams With {
                        .UniqueID = uid,
                        .String = If(CStr(m.Attribute("String")), ""),
                        .Type = CType(CInt(If(CStr(m.Attribute("Type")), "1")), BoMenuType),
                        .Position = CInt(If(CStr(m.Attribute("Position")), "-1")),
                        .Image = If(CStr(m.Attribute("Image")), ""),
                        .Enabled = If(CStr(m.Attribute("Enabled")), "1") <> "0",
                        .Checked = If(CStr(m.Attribute("Checked")), "0") = "1"}
                    item = If(target Is Nothing, Menus, target.SubMenus).AddEx(p)
                End If
                For Each child In m.Elements().Where(Function(e) e.Name.LocalName = "Menus")
                    LoadMenuActions(child, item)
                Next
            Next
        Next
    End Sub

    ''' <summary>Activates a menu as the user does: MenuEvent before, the client's own action, MenuEvent after.</summary>
    Public Sub ActivateMenuItem(MenuUID As String)
        Dim item = Menus.Item(MenuUID)
        If Not item.Enabled Then Throw New InvalidOperationException("Menu is disabled: " & MenuUID)
        If Not RaiseMenu(MenuUID, True) Then Return
        If Not SystemMenus.Run(Me, item) Then Return
        RaiseMenu(MenuUID, False)
    End Sub

    ''' <summary>The browser client only; this client is a desktop client, which has no browser to send to.</summary>
    Public Function SendFileToBrowser(FileName As String) As Boolean
        If ClientType <> BoClientType.ct_Browser Then Throw New InvalidOperationException("SendFileToBrowser is only available in the browser client.")
        SentToBrowser.Add(FileName)
        Return IO.File.Exists(FileName)
    End Function

    ''' <summary>Files sent to the browser user, in order.</summary>
    Friend ReadOnly SentToBrowser As New List(Of String)

    ''' <summary>Files the browser user uploads next, in order (a test's own call fills it); when empty the user uploads nothing.</summary>
    Friend ReadOnly BrowserFiles As New Queue(Of String)

    Public Function GetFileFromBrowser() As String
        If ClientType <> BoClientType.ct_Browser Then Throw New InvalidOperationException("GetFileFromBrowser is only available in the browser client.")
        If BrowserFiles.Count > 0 Then Return BrowserFiles.Dequeue()
        Return ""
    End Function

    ''' <summary>Hands an event to each of its handlers in turn and returns the arguments as the handlers left them. A handler
    ''' removed meanwhile (e.g. by a form that closed) gets no more of it; one that throws is reported, as the client reports it,
    ''' and the other handlers still get the event.</summary>
    Private Function Hand(handlers As Func(Of [Delegate]), ParamArray args() As Object) As Object()
        If handlers() Is Nothing Then Return args
        For Each h In handlers().GetInvocationList()
            If handlers() Is Nothing OrElse Array.IndexOf(handlers().GetInvocationList(), h) < 0 Then Continue For
            Try
                h.DynamicInvoke(args)
            Catch ex As Reflection.TargetInvocationException
                Console.Error.WriteLine("Add-on event handler " & h.Method.DeclaringType.FullName & "." & h.Method.Name & " failed: " & ex.InnerException.ToString())
            End Try
        Next
        Return args
    End Function

    Friend Function RaiseItem(pVal As ItemEvent) As Boolean
        Return CBool(Hand(Function() ItemEventEvent, pVal.FormUID, pVal, True)(2))
    End Function

    Friend Function RaiseMenu(uid As String, before As Boolean) As Boolean
        Dim e As New MenuEvent With {.MenuUID = uid, .BeforeAction = before}
        Return CBool(Hand(Function() MenuEventEvent, e, True)(1))
    End Function

    Friend Function RaiseFormData(info As BusinessObjectInfo) As Boolean
        Return CBool(Hand(Function() FormDataEventEvent, info, True)(1))
    End Function

    Friend Function RaiseRightClick(info As ContextMenuInfo) As Boolean
        Return CBool(Hand(Function() RightClickEventEvent, info, True)(1))
    End Function

    ''' <summary>A user's right click on an item: RightClickEvent before (handlers add their context menus), the menu the user
    ''' picks from it (if any) is activated, then RightClickEvent after.</summary>
    Friend Sub RightClick(formUID As String, itemUID As String, Optional pickMenuUID As String = "", Optional colUID As String = "", Optional row As Integer = -1)
        Forms.Item(formUID)
        Dim info As New ContextMenuInfo With {.BeforeAction = True, .FormUID = formUID, .ItemUID = itemUID, .ColUID = colUID, .Row = row}
        If Not RaiseRightClick(info) Then Return
        If Not String.IsNullOrEmpty(pickMenuUID) Then ActivateMenuItem(pickMenuUID)
        RaiseRightClick(New ContextMenuInfo With {.BeforeAction = False, .ActionSuccess = True, .FormUID = formUID, .ItemUID = itemUID, .ColUID = colUID, .Row = row})
    End Sub

    Friend Sub RaiseApp(type As BoAppEventTypes)
        Hand(Function() AppEventEvent, type)
    End Sub
End Class

Partial Public Class StatusBar
    Friend Property LastText As String = ""
    Friend Property LastType As BoStatusBarMessageType = BoStatusBarMessageType.smt_None
    Private _bar As ProgressBar

    Public Sub SetText(Text As String, Optional Seconds As BoMessageTime = BoMessageTime.bmt_Medium, Optional Type As BoStatusBarMessageType = BoStatusBarMessageType.smt_Error)
        LastText = If(Text, "")
        LastType = Type
    End Sub

    ''' <summary>Only one progress bar runs at a time, as in the client.</summary>
    Public Function CreateProgressBar(Text As String, Maximum As Integer, Stoppable As Boolean) As ProgressBar
        If _bar IsNot Nothing AndAlso Not _bar.Stopped Then Throw New InvalidOperationException("A progress bar is already running.")
        _bar = New ProgressBar With {.Text = Text, .Maximum = Maximum}
        Return _bar
    End Function
End Class

Partial Public Class ProgressBar
    Public Property Text As String = ""
    Public Property Value As Integer
    Public Property Maximum As Integer
    Friend Property Stopped As Boolean

    Public Sub [Stop]()
        Stopped = True
    End Sub
End Class

''' <summary>The client's company: who is logged on and where.</summary>
Partial Public Class Company
    Public ReadOnly Property UserName As String
        Get
            Return SAPbobsCOM.CompanyDatabase.Setting("COMPANY_USER_NAME", "manager")
        End Get
    End Property

    Public ReadOnly Property DatabaseName As String
        Get
            Return SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_NAME", "SBO_COMPANY")
        End Get
    End Property

    Public ReadOnly Property ServerName As String
        Get
            Return SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_HOST", "localhost")
        End Get
    End Property

    Public ReadOnly Property InstallationId As String
        Get
            Return SAPbobsCOM.CompanyDatabase.Setting("SAP_INSTALLATION_ID", "")
        End Get
    End Property

    ''' <summary>The login context of this session for the DI API (Company.SetSboLoginContext): the cookie, server, database and user.</summary>
    Public Function GetConnectionContext(sCookie As String) As String
        Return "Cookie=" & sCookie & ";Server=" & ServerName & ";CompanyDB=" & DatabaseName & ";UserName=" & UserName
    End Function

    ''' <summary>Hosted (cloud) sessions only; this client is not hosted.</summary>
    Public Function GetExtensionSharedFolderPathEx(ExtensionId As String) As String
        Throw New InvalidOperationException("The client is not running in a hosted environment.")
    End Function
End Class

Partial Public Class Menus
    Implements IEnumerable

    Friend ReadOnly App As Application
    Friend ReadOnly Owner As MenuItem
    Friend ReadOnly List As New List(Of MenuItem)
    ''' <summary>Fills menus that the client lists from the company (the user-defined tables' windows) before they are read.</summary>
    Friend Filler As Action(Of Menus)

    Friend Sub New(app As Application, owner As MenuItem)
        Me.App = app
        Me.Owner = owner
    End Sub

    Private Sub Fill()
        If Filler IsNot Nothing Then Filler(Me)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Fill()
            Return List.Count
        End Get
    End Property

    ''' <summary>By position among these menus, or by UID anywhere below them.</summary>
    Public Function Item(Index As Object) As MenuItem
        If TypeOf Index Is String Then
            Dim m = Find(CStr(Index))
            If m Is Nothing Then Throw New ArgumentException("Menu not found: " & CStr(Index))
            Return m
        End If
        Fill()
        Return List(CInt(Index))
    End Function

    Public Function Exists(UniqueID As String) As Boolean
        Return Find(UniqueID) IsNot Nothing
    End Function

    Friend Function Find(uid As String) As MenuItem
        For Each m In List
            If m.UID = uid Then Return m
            Dim s = m.SubMenus.Find(uid)
            If s IsNot Nothing Then Return s
        Next
        Return Nothing
    End Function

    Public Function AddEx(oCreationPackage As MenuCreationParams) As MenuItem
        If App.Menus.Exists(oCreationPackage.UniqueID) Then Throw New ArgumentException("Menu already exists: " & oCreationPackage.UniqueID)
        Dim m As New MenuItem(App, Me, oCreationPackage)
        Dim pos = oCreationPackage.Position
        If pos < 0 OrElse pos > List.Count Then List.Add(m) Else List.Insert(pos, m)
        Return m
    End Function

    Public Sub RemoveEx(MenuUID As String)
        Dim m = Find(MenuUID)
        If m Is Nothing Then Throw New ArgumentException("Menu not found: " & MenuUID)
        m.Parent.List.Remove(m)
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Fill()
        Return List.ToList().GetEnumerator()
    End Function
End Class

Partial Public Class MenuItem
    Private ReadOnly _app As Application
    Friend ReadOnly Parent As Menus

    Public ReadOnly Property UID As String
    Public Property [String] As String
    Public ReadOnly Property Type As BoMenuType
    Public Property Enabled As Boolean
    Public Property Checked As Boolean
    Public Property Image As String
    Public ReadOnly Property SubMenus As Menus

    Friend Sub New(app As Application, parent As Menus, p As MenuCreationParams)
        _app = app
        Me.Parent = parent
        UID = p.UniqueID
        [String] = p.String
        Type = p.Type
        Enabled = p.Enabled
        Checked = p.Checked
        Image = p.Image
        SubMenus = New Menus(app, Me)
    End Sub

    Public Sub Activate()
        _app.ActivateMenuItem(UID)
    End Sub
End Class

Partial Public Class MenuCreationParams
    Public Property UniqueID As String = ""
    Public Property [String] As String = ""
    Public Property Type As BoMenuType = BoMenuType.mt_STRING
    Public Property Enabled As Boolean = True
    Public Property Checked As Boolean
    Public Property Position As Integer = -1
    Public Property Image As String = ""
End Class

Partial Public Class Forms
    Implements IEnumerable

    Private ReadOnly _app As Application
    Private ReadOnly _list As New List(Of Form)
    Private _active As Form
    Private _next As Integer

    Friend Sub New(app As Application)
        _app = app
    End Sub

    ''' <summary>A new form of the given type (numeric types also give Form.Type), registered and made active.</summary>
    Public Function Add(FormType As String, Optional FormUID As String = "") As Form
        If String.IsNullOrEmpty(FormUID) Then
            _next += 1
            FormUID = "F_" & _next
        End If
        If _list.Any(Function(f) f.UniqueID = FormUID) Then Throw New ArgumentException("Form already exists: " & FormUID)
        Dim form As New Form(_app, FormUID, FormType)
        _list.Add(form)
        _active = form
        Return form
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Object) As Form
        If TypeOf Index Is String Then
            Dim f = _list.FirstOrDefault(Function(x) x.UniqueID = CStr(Index))
            If f Is Nothing Then Throw New ArgumentException("Form not found: " & CStr(Index))
            Return f
        End If
        Return _list(CInt(Index))
    End Function

    Public ReadOnly Property ActiveForm As Form
        Get
            If _active Is Nothing Then Throw New InvalidOperationException("No form is active.")
            Return _active
        End Get
    End Property

    Friend Sub Activate(f As Form)
        _active = f
    End Sub

    Friend Sub Remove(f As Form)
        _list.Remove(f)
        If _active Is f Then _active = _list.LastOrDefault()
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.ToList().GetEnumerator()
    End Function
End Class
