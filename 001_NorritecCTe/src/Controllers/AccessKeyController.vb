Namespace Controllers
    Partial Public Class AccessKeyController

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Builds the 44-digit CT-e access key: cUF (2), AAMM (4), CNPJ (14), mod (2), serie (3),
        ''' nCT (9), tpEmis (1), cCT (8) and the modulo-11 check digit cDV (1), which is returned in
        ''' cDV as well. Separators in the CNPJ are dropped and every part is left-padded with zeros.
        ''' </summary>
        Public Shared Function GetCTeAccessKey(cUF As String, AAMM As String, CNPJ As String, [mod] As String, serie As String, nCT As String, tpEmis As String, cCT As String, ByRef cDV As String) As String
            Dim key As String = String.Concat(Part(cUF, 2), Part(AAMM, 4), Part(CNPJ, 14), Part([mod], 2), Part(serie, 3), Part(nCT, 9), Part(tpEmis, 1), Part(cCT, 8))
            cDV = GetCheckDigit(key).ToString()
            Return key & cDV
        End Function

        ''' <summary>
        ''' Modulo 11 with weights 2 to 9 from the right; a remainder of 0 or 1 gives 0, any other
        ''' remainder r gives 11 - r.
        ''' </summary>
        Public Shared Function GetCheckDigit(key43 As String) As Integer
            Dim sum As Integer = 0
            Dim weight As Integer = 2
            For i As Integer = key43.Length - 1 To 0 Step -1
                sum += (AscW(key43(i)) - AscW("0"c)) * weight
                weight = If(weight = 9, 2, weight + 1)
            Next
            Dim remainder As Integer = sum Mod 11
            Return If(remainder < 2, 0, 11 - remainder)
        End Function

        Private Shared Function Part(value As String, size As Integer) As String
            Dim digits As New Text.StringBuilder()
            For Each c As Char In If(value, String.Empty)
                If Char.IsDigit(c) Then digits.Append(c)
            Next
            If digits.Length > size Then
                Throw New ArgumentException(String.Format("O valor '{0}' excede {1} dígitos na chave de acesso do CT-e.", value, size))
            End If
            Return digits.ToString().PadLeft(size, "0"c)
        End Function

    End Class
End Namespace
