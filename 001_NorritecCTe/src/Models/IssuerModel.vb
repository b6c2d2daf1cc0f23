' Issuer data for one branch, keyed by BPLId: registrations, address, contact details and the
' nested IBGE county. The CPF property hides its stored value whenever a CNPJ is present, so at
' most one of CNPJ and CPF reads as non-empty.
Namespace Models
    Public Class IssuerModel
        Public Property BPLId As Integer
        Public Property RS As String
        Public Property CNPJ As String
        Public Property CNPJFormatted As String
        Public Property CNAE As String
        Public Property RNTRC As String
        Public Property COTM As String
        Public Property IE As String
        Public Property IEST As String
        Public Property IM As String
        Public Property Street As String
        Public Property Number As String
        Public Property AddressComplement As String
        Public Property Neighborhood As String
        Public Property CitySAP As String
        Public Property CEP As String
        Public Property Phone As String
        Public Property StateSAP As String
        Public Property Email As String
        Public Property IBGECounty As IBGECountyModel

        ''' <summary>
        ''' Defaults to empty, so CPF returns an empty string rather than Nothing when no CPF was
        ''' set.
        ''' </summary>
        Private _CPF As String = String.Empty
        Public Property CPF As String
            Get
                ' With CNPJ Nothing or "", the stored CPF is returned; with any non-empty CNPJ,
                ' String.Empty is returned even though _CPF keeps its value.
                If String.IsNullOrEmpty(CNPJ) Then
                    Return _CPF
                Else
                    Return String.Empty
                End If
            End Get
            Set(value As String)
                ' The setter always stores, even when a CNPJ exists, so clearing CNPJ later makes
                ' the stored CPF visible again.
                _CPF = value
            End Set
        End Property
    End Class
End Namespace
