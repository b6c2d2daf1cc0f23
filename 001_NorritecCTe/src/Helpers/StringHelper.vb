' Normalizes free text for fiscal XML fields: accented vowels and cedillas become plain letters, a
' set of punctuation and symbol characters is deleted or replaced, line breaks and tabs become
' spaces, and the ends are trimmed. RemoveSpecialCharsCTe differs from RemoveSpecialChars only by
' keeping period, comma, hyphen, colon and semicolon. GetOneLineWithoutSpecialChars builds on
' RemoveSpecialChars to collapse spaces and cut the length.
Namespace Helpers
Public Class StringHelper
    Private Sub New()
    End Sub

    Public Shared Function RemoveSpecialChars(Str As String, Optional SubstitutoCharEspecial As String = Nothing) As String
        Dim sInvalidChars(12) As String
        Dim sValidchars(12) As String
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim sTemp As String
        sTemp = Str

        sInvalidChars(0) = "àáâãäåæ"
        sValidchars(0) = "a"

        sInvalidChars(1) = "ÀÁÂÃÄÅÆ"
        sValidchars(1) = "A"

        sInvalidChars(2) = "èéêë"
        sValidchars(2) = "e"

        sInvalidChars(3) = "ÈÉÊË"
        sValidchars(3) = "E"

        sInvalidChars(4) = "ìíîï"
        sValidchars(4) = "i"

        sInvalidChars(5) = "ÌÍÎÏ"
        sValidchars(5) = "I"

        sInvalidChars(6) = "òóõôö"
        sValidchars(6) = "o"

        sInvalidChars(7) = "ÒÓÕÔÖ"
        sValidchars(7) = "O"

        sInvalidChars(8) = "ùúûü"
        sValidchars(8) = "u"

        sInvalidChars(9) = "ÙÚÛÜ"
        sValidchars(9) = "U"

        ' Ñ, ñ, Ý and the other letters in this group are not mapped to a base letter; they are
        ' removed or replaced like punctuation.
        sInvalidChars(10) = ".!#$%&'()*+,-/:;<=>?@[\]^_`{|}~" & ChrW(127) & "€" & ChrW(129) & "‚ƒ„…†‡ˆ" &
                            "‰Š‹Œ" & ChrW(141) & "Ž" & ChrW(143) & ChrW(144) & "‘’" & """" & "•–—˜" &
                            "™š›œ" & ChrW(157) & "žŸ" & ChrW(160) & "¡¢£¤¥¦§" &
                            "¨©ª«¬" & ChrW(173) & "®¯°±²³´µ" &
                            "¶·¸¹º»¼½¾¿ÐÑ×" &
                            "ØÝÞßðñ÷øýþÿ" & """" & Chr(147) & Chr(148)
        ' With no substitute, these characters are deleted, so "Ação-1" gives "Acao1".
        sValidchars(10) = If(SubstitutoCharEspecial Is Nothing, String.Empty, SubstitutoCharEspecial)

        sInvalidChars(11) = "ç"
        sValidchars(11) = "c"

        sInvalidChars(12) = "Ç"
        sValidchars(12) = "C"

        ' The substitute goes in before groups 11 and 12 run, so a substitute containing ç or Ç
        ' comes out as c or C.
        For Count1 = 0 To 12
            For Count2 = 1 To Len(sInvalidChars(Count1))
                sTemp = Replace(sTemp, Mid(sInvalidChars(Count1), Count2, 1), sValidchars(Count1))
            Next
        Next Count1

        ' CRLF is replaced before a lone CR, so each Windows line break becomes one space rather
        ' than two. A bare LF is left in place.
        If Not String.IsNullOrEmpty(sTemp) Then sTemp = sTemp.Replace(vbCrLf, " ")
        If Not String.IsNullOrEmpty(sTemp) Then sTemp = sTemp.Replace(vbTab, " ")

        If Not String.IsNullOrEmpty(sTemp) Then
            sTemp = sTemp.Replace(vbCr, " ")

            If Not String.IsNullOrEmpty(SubstitutoCharEspecial) Then
                ' This runs only when a substitute is given, and it is a single pass that turns
                ' each pair of spaces into one. With " " as substitute, "Rua (A)" becomes "Rua  A
                ' ", then "Rua A ", and after Trim "Rua A". A run of three spaces ends as two.
                sTemp = sTemp.Replace(Space(2), Space(1))
            End If
        End If

        Return Trim(sTemp)
    End Function

    ' Validações estabelecidas no schema XSD, as quais podem variar em relação à validação 
    ' dos caracteres especiais em outros schemas (ex.: XSD NF-e)
    Public Shared Function RemoveSpecialCharsCTe(Str As String, Optional SubstituteSpecialChars As String = Nothing) As String
        Dim sInvalidChars(12) As String
        Dim sValidchars(12) As String
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim sTemp As String
        sTemp = Str

        sInvalidChars(0) = "àáâãäåæ"
        sValidchars(0) = "a"

        sInvalidChars(1) = "ÀÁÂÃÄÅÆ"
        sValidchars(1) = "A"

        sInvalidChars(2) = "èéêë"
        sValidchars(2) = "e"

        sInvalidChars(3) = "ÈÉÊË"
        sValidchars(3) = "E"

        sInvalidChars(4) = "ìíîï"
        sValidchars(4) = "i"

        sInvalidChars(5) = "ÌÍÎÏ"
        sValidchars(5) = "I"

        sInvalidChars(6) = "òóõôö"
        sValidchars(6) = "o"

        sInvalidChars(7) = "ÒÓÕÔÖ"
        sValidchars(7) = "O"

        sInvalidChars(8) = "ùúûü"
        sValidchars(8) = "u"

        sInvalidChars(9) = "ÙÚÛÜ"
        sValidchars(9) = "U"

        ' Same groups as RemoveSpecialChars, except that . , - : ; are absent and so survive:
        ' "Ação-1" gives "Acao-1".
        sInvalidChars(10) = "!#$%&'()*+/<=>?@[\]^_`{|}~" & ChrW(127) & "€" & ChrW(129) & "‚ƒ„…†‡ˆ" &
                            "‰Š‹Œ" & ChrW(141) & "Ž" & ChrW(143) & ChrW(144) & "‘’" & """" & "•–—˜" &
                            "™š›œ" & ChrW(157) & "žŸ" & ChrW(160) & "¡¢£¤¥¦§" &
                            "¨©ª«¬" & ChrW(173) & "®¯°±²³´µ" &
                            "¶·¸¹º»¼½¾¿ÐÑ×" &
                            "ØÝÞßðñ÷øýþÿ" & """" & Chr(147) & Chr(148)
        sValidchars(10) = If(SubstituteSpecialChars Is Nothing, String.Empty, SubstituteSpecialChars)

        sInvalidChars(11) = "ç"
        sValidchars(11) = "c"

        sInvalidChars(12) = "Ç"
        sValidchars(12) = "C"


        For Count1 = 0 To 12
            For Count2 = 1 To Len(sInvalidChars(Count1))
                sTemp = Replace(sTemp, Mid(sInvalidChars(Count1), Count2, 1), sValidchars(Count1))
            Next
        Next Count1

        If Not String.IsNullOrEmpty(sTemp) Then sTemp = sTemp.Replace(vbCrLf, " ")
        If Not String.IsNullOrEmpty(sTemp) Then sTemp = sTemp.Replace(vbTab, " ")

        If Not String.IsNullOrEmpty(sTemp) Then
            sTemp = sTemp.Replace(vbCr, " ")

            If Not String.IsNullOrEmpty(SubstituteSpecialChars) Then
                sTemp = sTemp.Replace(Space(2), Space(1))
            End If
        End If

        Return Trim(sTemp)
    End Function

    ''' <summary>
    ''' Runs RemoveSpecialChars with deletion, splits on spaces, drops empty pieces and rejoins with
    ''' single spaces, leaving a trailing space when MaxLen is 0. "Rua  do&lt;tab&gt;Porto" gives
    ''' "Rua do Porto ". With MaxLen 7 the text is trimmed and cut by Mid to "Rua do ".
    ''' </summary>
    Public Shared Function GetOneLineWithoutSpecialChars(str As String, Optional MaxLen As Integer = 0) As String
        Dim sre As String = RemoveSpecialChars(str)
        Dim sretorno As String = sre

        If Not String.IsNullOrEmpty(sretorno) Then
            Dim arre = sre.Split(" "c)
            sretorno = String.Empty

            For Each strre As String In arre
                If strre.Trim.Length > 0 Then
                    sretorno &= $"{strre.Trim} "
                End If
            Next

            If MaxLen > 0 Then
                sretorno = Mid(sretorno.Trim, 1, MaxLen)
            End If
        End If

        Return sretorno
    End Function

End Class
End Namespace
