' Checks Brazilian taxpayer numbers by their check digits. ValidCNPJ handles 8- and 14-digit CNPJ
' strings and ValidCPF handles 11-digit CPF strings. GetFormattedCNPJ strips a raw CNPJ to the
' plain length ValidCNPJ expects. The validators test the length of the raw string, so formatted
' input must be reduced to digits first.
Namespace Helpers
    Public Class CGCHelper
        Private Sub New()

        End Sub

        ''' <summary>
        ''' After RemoveSpecialChars, a 15-character result loses its first character and keeps the
        ''' 14 after it; any other length is returned unchanged.
        ''' </summary>
        Shared Function GetFormattedCNPJ(cnpj As String) As String
            GetFormattedCNPJ = StringHelper.RemoveSpecialChars(cnpj, Nothing)
            If GetFormattedCNPJ.Length = 15 Then
                Return Mid(GetFormattedCNPJ, 2, 14)
            End If
            Return GetFormattedCNPJ
        End Function

        Public Shared Function ValidCNPJ(ByVal cnpj As String) As Boolean
            Dim cont As Integer
            Dim i As Integer
            Dim soma As Integer
            Dim digito As Integer
            ' Val(cnpj) > 0 rejects all-zero strings and strings that do not start with a digit.
            ' The 8-character branch weights digits 1 to 7 by 2 at odd positions and by 1 at even
            ' ones, and adds two-digit products digit by digit. The 8th digit must bring the total
            ' to a multiple of 10: for 1234567 the total is 26, so the 8th digit must be 4.
            If ((Len(cnpj) = 8) And (Val(cnpj) > 0)) Then
                soma = 0
                cont = 0
                digito = 0
                i = 1
                Do
                    soma = Val(Mid(cnpj, i, 1))
                    If ((i Mod 2) <> 0) Then
                        soma = soma * 2
                    End If
                    If (soma > 9) Then
                        cont = (((cont + Int((soma / 10))) + (soma Mod 10)))
                    Else
                        cont = cont + soma
                    End If
                    i = (i + 1)
                Loop While (i <= 7)

                digito = IIf(((cont Mod 10) <> 0), 10 - (cont Mod 10), 0)
                ValidCNPJ = (digito = Val(Mid(cnpj, 8, 1)))

            ElseIf ((Len(cnpj) = 14) And (Val(cnpj) > 0)) Then
                soma = 0
                i = 0
                digito = 0
                Dim digito1 As Integer = 0
                cont = 5
                i = 1
                Do
                    soma = (soma + (Val(Mid(cnpj, i, 1)) * cont))
                    cont = IIf((cont > 2), (cont - 1), 9)
                    i = (i + 1)
                Loop While (i <= 12)
                soma = (soma Mod 11)
                digito = IIf((soma > 1), (11 - soma), 0)
                soma = 0
                i = 0
                cont = 6
                i = 1
                Do
                    soma = (soma + (Val(Mid(cnpj, i, 1)) * cont))
                    cont = IIf((cont > 2), (cont - 1), 9)
                    i = (i + 1)
                Loop While (i <= 13)
                soma = (soma Mod 11)
                digito1 = IIf((soma > 1), (11 - soma), 0)
                ValidCNPJ = ((digito = Val(Mid(cnpj, 13, 1))) And (digito1 = Val(Mid(cnpj, 14, 1))))
            Else
                ValidCNPJ = False
            End If
        End Function

        Public Shared Function ValidCPF(ByVal cpf As String) As Boolean
            Dim soma As Integer
            Dim dig As Integer
            Dim i As Integer
            Dim c As String
            Dim igual As Integer
            If (Len(cpf) <> 11) Then
                ValidCPF = False
                Exit Function
            End If

            c = Mid(cpf, 1, 1)
            i = 2
            Do While (i <= 11)
                If (c = Mid(cpf, i, 1)) Then
                    igual = igual + 1
                End If
                c = Mid(cpf, i, 1)
                i = (i + 1)
            Loop
            ' igual counts adjacent equal pairs, so 10 means all eleven digits are the same. Such
            ' strings are rejected here because they would otherwise pass both check-digit tests.
            If (igual = 10) Then
                ValidCPF = False
                Exit Function
            End If

            soma = 0
            i = 1
            Do While (i <= 9)
                soma = (soma + (Val(Mid(cpf, i, 1)) * ((11 - i))))
                i = (i + 1)
            Loop

            ' soma minus Int(soma/11)*11 is soma mod 11. For leading digits 123456789 the sum is
            ' 210 and the remainder is 1, so dig is 10 and becomes 0: the tenth digit must be 0.
            dig = (11 - ((soma - (Int((soma / 11)) * 11))))
            If ((dig = 10) Or (dig = 11)) Then
                dig = 0
            End If

            If (dig <> Val(Mid(cpf, 10, 1))) Then
                ValidCPF = False
                Exit Function
            End If

            soma = 0
            i = 1
            ' The second check digit takes the first one as its tenth input, with weights 11 down
            ' to 2.
            Do While (i <= 10)
                soma = (soma + (Val(Mid(cpf, i, 1)) * ((12 - i))))
                i = (i + 1)
            Loop

            dig = (11 - ((soma - (Int((soma / 11)) * 11))))
            If ((dig = 10) Or (dig = 11)) Then
                dig = 0
            End If
            If (dig <> Val(Mid(cpf, 11, 1))) Then
                ValidCPF = False
                Exit Function
            End If

            ValidCPF = True
        End Function
    End Class

End Namespace
