Imports Norritec.CTe.Helpers

Namespace Controllers
    Public Class LicenseController

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Decrypts the key with a PasswordHelper built for KeyType and splits it on "|". The last
        ''' field must be either "SV" or an expiry date. The result is True only when the key has
        ''' not expired (or is "SV") and some field equals the cleaned CNPJ. Any exception, such as
        ''' a failed decrypt or a date that cannot be parsed, returns False instead of propagating.
        ''' </summary>
        Public Shared Function ValidKey(Key As String, CNPJ As String, KeyType As PasswordHelper.enKeyType) As Boolean
            Try
                Dim Result As Boolean = False

                If Not String.IsNullOrEmpty(Key) Then
                    Dim passwordHelper = New PasswordHelper(KeyType)
                    Dim CNPJs = passwordHelper.DeCrypt(Key).Split("|")

                    ' The marker is also the last element the loops below scan, so it is compared
                    ' against the CNPJ like any other field.
                    Dim Date_ = CNPJs(CNPJs.Length - 1)
                    If Date_ = "SV" Then
                        For i As Integer = 0 To CNPJs.Length - 1
                            ' Only the CNPJ argument passes through
                            ' StringHelper.RemoveSpecialChars; the decrypted fields are compared
                            ' exactly as stored.
                            If StringHelper.RemoveSpecialChars(CNPJ, Nothing) = CNPJs(i) Then
                                Result = True

                                Exit For
                            End If
                        Next
                    Else
                        ' Mid is 1-based, so characters 1–4, 5–6 and 7–8 of a yyyyMMdd field
                        ' become "yyyy-MM-dd 23:59:59". The key therefore stays valid through the
                        ' whole expiry day, and anything after the eighth character is ignored.
                        Dim DateExpiration As Date = CDate(Mid(Date_, 1, 4) & "-" & Mid(Date_, 5, 2) & "-" & Mid(Date_, 7, 2) & " 23:59:59")
                        If Now <= DateExpiration Then
                            For i As Integer = 0 To CNPJs.Length - 1
                                If StringHelper.RemoveSpecialChars(CNPJ, Nothing) = CNPJs(i) Then
                                    Result = True

                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                Return Result
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' For an "SV" key, the key is decrypted, the marker is replaced with a fixed 14-digit
        ''' literal and the result is re-encrypted. Any other key is returned unchanged. Empty input
        ''' or any failure yields String.Empty.
        ''' </summary>
        Public Shared Function GetKeyWithValidationDate(Key As String, KeyType As PasswordHelper.enKeyType) As String
            Try
                If Not String.IsNullOrEmpty(Key) Then
                    Dim passwordHelper = New PasswordHelper(KeyType)
                    Dim decryptedKey = passwordHelper.DeCrypt(Key)

                    Dim CNPJs = decryptedKey.Split("|")

                    Dim isSv = CNPJs(CNPJs.Length - 1)
                    If isSv = "SV" Then
                        ' Dropping exactly the last two characters removes "SV" but keeps the
                        ' preceding "|", so the literal becomes the new last field. ValidKey and
                        ' GetKeyExpirationDate then read its first eight characters as the date.
                        decryptedKey = $"{Mid(decryptedKey, 1, decryptedKey.Length - 2)}{"20110131235959"}"
                        Return passwordHelper.Crypt(decryptedKey)
                    End If

                    Return Key
                End If

                Return String.Empty
            Catch
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Returns the 1900-01-01 sentinel for an empty key, an "SV" key or any failure. Otherwise
        ''' it returns the end-of-day expiry, parsed the same way as in ValidKey.
        ''' </summary>
        Public Shared Function GetKeyExpirationDate(Key As String, KeyType As PasswordHelper.enKeyType) As Date
            Try
                Dim DateExpiration As Date = CDate("1900-01-01")
                If Not String.IsNullOrEmpty(Key) Then
                    Dim passwordHelper = New PasswordHelper(KeyType)
                    Dim CNPJs = passwordHelper.DeCrypt(Key).Split("|")

                    Dim Date_ = CNPJs(CNPJs.Length - 1)
                    If Date_ <> "SV" Then DateExpiration = CDate(Mid(Date_, 1, 4) & "-" & Mid(Date_, 5, 2) & "-" & Mid(Date_, 7, 2) & " 23:59:59")
                End If

                Return DateExpiration
            Catch
                Return CDate("1900-01-01")
            End Try
        End Function

    End Class
End Namespace
