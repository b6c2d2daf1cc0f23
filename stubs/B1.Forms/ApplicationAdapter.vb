' Replacement for the B1.Forms form library: ApplicationAdapter, which opens the UI and DI stand-ins once, keeps the form layout cache and hands each item event to the form adapter it belongs to.
Namespace B1.Forms.Adapters

    Public NotInheritable Class ApplicationAdapter

        ''' <summary>A cached form layout: the form's class name, namespace and version, and its items as base64 XML.</summary>
        Public Class FormCacheItem
            Public Property Name As String
            Public Property [Namespace] As String
            Public Property Version As String
            Public Property XmlBase64 As String
        End Class

        Private Shared _application As SAPbouiCOM.Application
        Private Shared _company As SAPbobsCOM.Company
        Private Shared ReadOnly _formCache As New List(Of FormCacheItem)
        ''' <summary>The (event type, form type) pairs the add-on asked for with SetEventFilter.</summary>
        Friend Shared ReadOnly EventFilters As New List(Of KeyValuePair(Of SAPbouiCOM.BoEventTypes, String))
        ''' <summary>The shown form adapters by their SAP form UID.</summary>
        Friend Shared ReadOnly OpenForms As New Dictionary(Of String, FormAdapter)

        Private Sub New()
        End Sub

        Public Shared Property UnderDevelopment As Boolean
        Public Shared Property AddOnNamespace As String
        ''' <summary>Held as the add-on gives it.</summary>
        Public Shared Property DeveloperStringConnection As String
        ''' <summary>Stores a layout that was not cached yet; True when stored.</summary>
        Public Shared Property PersistenceFormCacheDelegate As Func(Of FormCacheItem, Boolean)

        ''' <summary>The one UI API application of the add-on.</summary>
        Public Shared Function GetApplication() As SAPbouiCOM.Application
            If _application Is Nothing Then
                _application = New SAPbouiCOM.Application()
                AddHandler _application.ItemEvent, AddressOf OnItemEvent
            End If
            Return _application
        End Function

        ''' <summary>The DI API company, connected on first use with the client's login context (the company database of CompanyDatabase's settings).</summary>
        Public Shared Function GetCompany() As SAPbobsCOM.Company
            If _company Is Nothing OrElse Not _company.Connected Then
                Dim app = GetApplication()
                Dim c As New SAPbobsCOM.Company()
                If c.SetSboLoginContext(app.Company.GetConnectionContext(c.GetContextCookie())) <> 0 OrElse c.Connect() <> 0 Then
                    Throw New InvalidOperationException(c.GetLastErrorDescription())
                End If
                _company = c
            End If
            Return _company
        End Function

        Public Shared Sub SetEventFilter(EventType As SAPbouiCOM.BoEventTypes, FormType As String)
            Dim pair As New KeyValuePair(Of SAPbouiCOM.BoEventTypes, String)(EventType, FormType)
            If Not EventFilters.Contains(pair) Then EventFilters.Add(pair)
        End Sub

        Public Shared Sub Dispose()
            For Each f In OpenForms.Values.ToList()
                f.Dispose()
            Next
            OpenForms.Clear()
            If _company IsNot Nothing AndAlso _company.Connected Then _company.Disconnect()
            _company = Nothing
            If _application IsNot Nothing Then RemoveHandler _application.ItemEvent, AddressOf OnItemEvent
            _application = Nothing
        End Sub

        Public Shared Sub InitFormCache(Items As List(Of FormCacheItem))
            _formCache.Clear()
            _formCache.AddRange(Items)
        End Sub

        ''' <summary>Puts the layout of a form class in the cache (and hands it to PersistenceFormCacheDelegate) without showing it, even when the form is not Cacheable.</summary>
        Public Shared Sub EnforceAddFormToCache(FormType As Type)
            Using f = CType(Activator.CreateInstance(FormType), FormAdapter)
                GetCachedLayout(f, True)
            End Using
        End Sub

        ''' <summary>The cached layout of the form's class and version; a layout not cached yet is made from the form's controls and, when the form is Cacheable (or force), stored.</summary>
        Friend Shared Function GetCachedLayout(f As FormAdapter, Optional force As Boolean = False) As FormCacheItem
            Dim t = f.GetType()
            Dim entry = t.Assembly.EntryPoint
            Dim ns = If(entry IsNot Nothing, entry.DeclaringType.Namespace, t.Namespace)
            Dim version = t.Assembly.GetName().Version.ToString()
            Dim item = _formCache.FirstOrDefault(Function(c) c.Name = t.Name AndAlso c.Namespace = ns AndAlso c.Version = version)
            If item IsNot Nothing Then Return item

            Dim xml = FormLayout.Build(f).ToString(SaveOptions.DisableFormatting)
            item = New FormCacheItem With {.Name = t.Name, .Namespace = ns, .Version = version,
                .XmlBase64 = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(xml))}
            If Not f.Cacheable AndAlso Not force Then Return item
            If PersistenceFormCacheDelegate Is Nothing OrElse PersistenceFormCacheDelegate(item) Then _formCache.Add(item)
            Return item
        End Function

        Private Shared Sub OnItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
            Dim f As FormAdapter = Nothing
            If OpenForms.TryGetValue(FormUID, f) Then f.DispatchItemEvent(FormUID, pVal, BubbleEvent)
        End Sub

    End Class

End Namespace
