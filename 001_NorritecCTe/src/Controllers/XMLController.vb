Namespace Controllers
Public Class XMLController

    ''' <summary>
    ''' Recebe um objeto DateTime e retorna uma string no formato "yyyy-MM-ddTHH:mm:ss+HH:mm"
    ''' </summary>
    ''' <param name="d">Data que irá receber o TimeZone</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDateWithTimeZone(ByVal d As DateTime, ByVal timeZone As TimeZoneInfo) As String
        ' The offset is taken for d itself, so daylight saving on that date counts. For an offset
        ' of -3 h, "-3" becomes "-03" and the minutes "00", so the string ends in "-03:00".
        Dim hours As String = timeZone.GetUtcOffset(d).Hours.ToString.Replace("-", "-0").PadLeft(2, "0")
        If Not hours.StartsWith("-") Then hours = "+" & hours
        Dim mins As String = timeZone.GetUtcOffset(d).Minutes.ToString.PadLeft("2", "0")
        Return d.ToString("yyyy-MM-ddTHH:mm:ss") + hours + ":" + mins
    End Function

End Class
End Namespace
