' Stand-in for the SAP Business One UI API (SAPbouiCOM): the client's own menus and what they do (data menus, the marketing-document forms, the user-defined tables' windows).

Friend Module SystemMenus

    ''' <summary>The document forms that the add-on opens by menu (menu, form type, table, object type, title), as its callers name them.</summary>
    Private ReadOnly DocumentForms As (Menu As String, FormType As String, Table As String, ObjType As String, Title As String)() = {
        ("2051", "140", "ODLN", "15", "Delivery"),
        ("2052", "180", "ORDN", "16", "Returns"),
        ("2053", "133", "OINV", "13", "A/R Invoice"),
        ("2055", "179", "ORIN", "14", "A/R Credit Memo"),
        ("2056", "60091", "OINV", "13", "A/R Reserve Invoice"),
        ("2306", "143", "OPDN", "20", "Goods Receipt PO"),
        ("2307", "182", "ORPD", "21", "Goods Return"),
        ("2308", "141", "OPCH", "18", "A/P Invoice"),
        ("2309", "181", "ORPC", "19", "A/P Credit Memo")}

    Private Const UserTablesMenu As String = "51200"

    Sub Load(app As Application)
        Dim file = Add(app.Menus, "512", "File", BoMenuType.mt_POPUP)
        Add(file.SubMenus, "526", "Exit", BoMenuType.mt_STRING)
        Dim data = Add(app.Menus, "1280", "Data", BoMenuType.mt_POPUP)
        Add(data.SubMenus, "1281", "Find", BoMenuType.mt_STRING)
        Add(data.SubMenus, "1282", "Add", BoMenuType.mt_STRING)
        Add(data.SubMenus, "1288", "Next Record", BoMenuType.mt_STRING)
        Add(data.SubMenus, "1289", "Previous Record", BoMenuType.mt_STRING)
        Add(data.SubMenus, "1290", "First Data Record", BoMenuType.mt_STRING)
        Add(data.SubMenus, "1291", "Last Data Record", BoMenuType.mt_STRING)
        Dim modules = Add(app.Menus, "43520", "Modules", BoMenuType.mt_POPUP)
        Dim sales = Add(modules.SubMenus, "2048", "Sales - A/R", BoMenuType.mt_POPUP)
        Dim purchasing = Add(modules.SubMenus, "2304", "Purchasing - A/P", BoMenuType.mt_POPUP)
        For Each d In DocumentForms
            Add(If(d.Menu.StartsWith("20"), sales, purchasing).SubMenus, d.Menu, d.Title, BoMenuType.mt_STRING)
        Next
        Dim tools = Add(app.Menus, "4864", "Tools", BoMenuType.mt_POPUP)
        Dim udt = Add(tools.SubMenus, UserTablesMenu, "User-Defined Windows", BoMenuType.mt_POPUP)
        udt.SubMenus.Filler = AddressOf FillUserTables
    End Sub

    Private Function Add(menus As Menus, uid As String, text As String, type As BoMenuType) As MenuItem
        Return menus.AddEx(New MenuCreationParams With {.UniqueID = uid, .String = text, .Type = type})
    End Function

    ''' <summary>One entry per user-defined table of the company (OUTB), "TABLE - Description", as the client lists them.</summary>
    Private Sub FillUserTables(menus As Menus)
        Dim t As System.Data.DataTable
        Try
            t = SAPbobsCOM.CompanyDatabase.Query("SELECT ""TableName"", ""Descr"" FROM ""OUTB"" ORDER BY ""TableName""")
        Catch ex As Exception
            Return
        End Try
        For Each r As System.Data.DataRow In t.Rows
            Dim name = CStr(r("TableName"))
            If menus.List.Any(Function(m) m.UID = name) Then Continue For
            menus.List.Add(New MenuItem(menus.App, menus, New MenuCreationParams With {.UniqueID = name, .String = name & " - " & Convert.ToString(r("Descr"))}))
        Next
    End Sub

    ''' <summary>The client's own action for a menu; returns False when the client goes away (no event after).</summary>
    Function Run(app As Application, item As MenuItem) As Boolean
        Select Case item.UID
            Case "526"
                app.RaiseApp(BoAppEventTypes.aet_ShutDown)
                Return False
            Case "1281", "1282"
                Dim f = app.Forms.ActiveForm
                f.Mode = If(item.UID = "1281", BoFormMode.fm_FIND_MODE, BoFormMode.fm_ADD_MODE)
                f.ClearRecord()
            Case "1288", "1289", "1290", "1291"
                Dim f = app.Forms.ActiveForm
                If f.KeyField = "" Then Throw New InvalidOperationException("The active form has no records to browse.")
                f.Browse(item.UID)
        End Select
        For Each d In DocumentForms
            If d.Menu = item.UID Then OpenDocumentForm(app, d.FormType, d.Table, d.ObjType, d.Title)
        Next
        If item.Parent.Owner IsNot Nothing AndAlso item.Parent.Owner.UID = UserTablesMenu Then OpenUserTableForm(app, item)
        Return True
    End Function

    ''' <summary>A marketing-document form in add mode. Its items keep the client's order ("1" OK at position 0, "2" Cancel, DocNum at
    ''' position 7, Series at position 86; the others stand for the fields the add-on does not touch).</summary>
    Private Sub OpenDocumentForm(app As Application, formType As String, table As String, objType As String, title As String)
        Dim f = app.Forms.Add(formType)
        f.Title = title
        f.KeyField = "DocEntry"
        f.ObjectType = objType
        f.DataSources.DBDataSources.Add(table)
        f.ClearRecord()
        f.Mode = BoFormMode.fm_ADD_MODE
        For i = 1 To 87
            Dim kind = BoFormItemTypes.it_STATIC
            If i <= 2 Then kind = BoFormItemTypes.it_BUTTON
            If i = 8 Then kind = BoFormItemTypes.it_EDIT
            If i = 87 Then kind = BoFormItemTypes.it_COMBO_BOX
            Dim it = f.Items.Add(CStr(i), kind)
            it.Left = If(i <= 2, 5 + (i - 1) * 70, 5)
            it.Top = If(i <= 2, 500, 5 + i * 5)
            it.Width = 65
            it.Height = 19
        Next
        f.Items.Item("1").Specific.Caption = "Add"
        f.Items.Item("2").Specific.Caption = "Cancel"
        DirectCast(f.Items.Item("8").Specific, EditText).DataBind.SetBound(True, table, "DocNum")
        Dim series = DirectCast(f.Items.Item("87").Specific, ComboBox)
        series.DataBind.SetBound(True, table, "Series")
        Try
            For Each r As System.Data.DataRow In SAPbobsCOM.CompanyDatabase.Query("SELECT ""Series"", ""SeriesName"" FROM ""NNM1"" WHERE ""ObjectCode"" = @p0 ORDER BY ""Series""", objType).Rows
                series.ValidValues.Add(Convert.ToString(r("Series")), Convert.ToString(r("SeriesName")))
            Next
        Catch ex As Exception
        End Try
        Load(f)
    End Sub

    ''' <summary>The window of a user-defined table, showing its rows.</summary>
    Private Sub OpenUserTableForm(app As Application, item As MenuItem)
        Dim f = app.Forms.Add("UDT_" & item.UID)
        f.Title = item.String
        f.KeyField = "Code"
        Dim ds = f.DataSources.DBDataSources.Add("@" & item.UID)
        ds.Query()
        Load(f)
    End Sub

    ''' <summary>et_FORM_LOAD before (a handler may refuse the form) and after.</summary>
    Private Sub Load(f As Form)
        If Not f.Raise(BoEventTypes.et_FORM_LOAD, "", True) Then
            f.Closed = True
            f.App.Forms.Remove(f)
            Return
        End If
        f.Raise(BoEventTypes.et_FORM_LOAD, "", False)
    End Sub
End Module
