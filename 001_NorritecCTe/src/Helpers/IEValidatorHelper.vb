Namespace Helpers
	Public Class IEValidatorHelper
		Private Declare Function IEChecked Lib "DllInscE32.dll" (vInsc As String, vUF As String) As Integer
		Private Sub New()
		End Sub
		''' <summary>
		''' A result of 0 from the native routine is read as valid; any other value gives False.
		''' </summary>
		Public Shared Function IsValid(IE As String, UF As String) As Boolean
			Return IIf(IEChecked(IE, UF) = 0, True, False)
		End Function
	End Class
End Namespace
