<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the client's machine has before the add-on starts: the HANA client folder (HDBADONET) points
''' at the provider stand-in that the build copies beside the tests.
''' </summary>
Friend Module TestEnvironment
    Private _ready As Boolean

    Friend Sub Prepare()
        If _ready Then Return
        Environment.SetEnvironmentVariable("HDBADONET", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HDBADONET"))
        _ready = True
    End Sub
End Module
