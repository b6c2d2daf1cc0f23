Imports Xunit
Imports Xunit.Abstractions
Imports Xunit.Sdk

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: Xunit.TestCollectionOrderer("NorritecCTe.Tests.ByName", "NorritecCTe.Tests")>
<Assembly: Xunit.TestCaseOrderer("NorritecCTe.Tests.ByName", "NorritecCTe.Tests")>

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

''' <summary>
''' The tests share one client and one company database, so they run in the same order wherever the
''' checkout lies (xunit's default order follows the assembly's path): classes and tests by name.
''' </summary>
Public Class ByName
    Implements ITestCollectionOrderer, ITestCaseOrderer

    Public Function OrderTestCollections(collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName, StringComparer.Ordinal)
    End Function

    Public Function OrderTestCases(Of TTestCase As ITestCase)(testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) t.DisplayName, StringComparer.Ordinal)
    End Function
End Class
