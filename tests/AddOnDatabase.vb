Imports System.Reflection
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers

''' <summary>
''' The company database the tests start from: made anew once per test run (stubs/db/setup.sh
''' --reset), then set up by the add-on's own version steps. VersionController.Update asks the client
''' to restart (and ends the process) between its batches of steps, so the fixture runs the same
''' steps as Update does, in order, within this one process.
''' </summary>
Friend Module AddOnDatabase
    Private _company As SAPbobsCOM.Company

    Friend ReadOnly Property RepoRoot As String
        Get
            Return GetType(AddOnDatabase).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = "RepoRoot").Value
        End Get
    End Property

    Friend Function Prepare() As SAPbobsCOM.Company
        If _company IsNot Nothing Then Return _company
        TestEnvironment.Prepare()
        Dim setup = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(RepoRoot, "stubs", "db", "setup.sh") & """ --reset") With {.UseShellExecute = False})
        setup.WaitForExit()
        If setup.ExitCode <> 0 Then Throw New InvalidOperationException("stubs/db/setup.sh failed")
        ' Connections pooled before the database was made anew were ended by the server.
        Npgsql.NpgsqlConnection.ClearAllPools()

        Dim app = ApplicationAdapter.GetApplication()
        Dim company = ApplicationAdapter.GetCompany()
        Dim steps As New VersionController(app)
        If steps.HaveToUpdate() Then
            Dim t = GetType(VersionController)
            Dim run = Sub(name As String, args() As Object) t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(steps, args)
            Dim lastStep = CInt(t.GetField("_StepsQty", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing))
            run("Reconnect", {})
            run("Create_Fields_LORLEZA_CTE_VS", {})
            For g = 0 To lastStep
                run("Reconnect", {})
                run("DoStep", {g})
                run("UpdateVersion", {g})
            Next
        End If
        ' DirectAccessController reads portaHANA once and keeps the server for the process. Under
        ' Mono, after the first web-service call the appSettings read empty, so it is read here first.
        Try
            DirectAccessController.GetSessionAccess()
        Catch
        End Try
        _company = company
        Return _company
    End Function
End Module
