Imports System.Runtime.CompilerServices

Namespace Helpers
    ''' <summary>
    ''' The Extension attribute in a Module lets any String call s.RemoveSpecialChars(); a Nothing s
    ''' still reaches StringHelper, because the call is static.
    ''' </summary>
    Public Module StringExtensions
        ''' <summary>Extension form of StringHelper.RemoveSpecialChars(s) (no substitute).</summary>
        <Extension()>
        Public Function RemoveSpecialChars(s As String) As String
            Return StringHelper.RemoveSpecialChars(s, Nothing)
        End Function
    End Module
End Namespace
