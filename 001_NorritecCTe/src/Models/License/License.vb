Namespace Models.License
    ''' <summary>
    ''' A licence key returned by the licence server for one add-on. The key, decrypted with the
    ''' add-on's PasswordHelper, reads "CNPJ|CNPJ|...|expiry" (as LicenseController reads it).
    ''' </summary>
    Public Class License
        Public Property Key As String
        Public Property KeyType As Helpers.PasswordHelper.enKeyType

        ''' <summary>The CNPJs the key covers; empty when there is no key.</summary>
        Public ReadOnly Property CNPJs As List(Of String)
            Get
                If String.IsNullOrEmpty(Key) Then Return New List(Of String)
                Dim parts As String() = New Helpers.PasswordHelper(KeyType).DeCrypt(Key).Split("|"c)
                Return parts.Take(parts.Length - 1).ToList()
            End Get
        End Property
    End Class
End Namespace
