Namespace Helpers
Public Class ComObjectHelper
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Releases a DI API object (a recordset, a business object) once it is no longer used.
    ''' Nothing, or an object that is not a COM object, is left as it is.
    ''' </summary>
    Public Shared Sub Release(Obj As Object)
        If Obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(Obj) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(Obj)
    End Sub
End Class
End Namespace
