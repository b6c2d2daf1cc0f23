' Replacement for B1Tax.Utils (outside code that can't be had): the one extension the add-on calls.
Imports System.Runtime.CompilerServices

Namespace B1Tax.Utils.Abstractions.Extensions

    Public Module GuidExtensions

        ''' <summary>
        ''' A Guid as the Code of a user-table row: its 32 hexadecimal digits, upper case, with no
        ''' separators, so it fits the 50 characters of a Code and the Name that repeats it.
        ''' </summary>
        <Extension()>
        Public Function ToUserTableCode(value As Guid) As String
            Return value.ToString("N").ToUpperInvariant()
        End Function

    End Module

End Namespace
