Imports ToSleepFramework

Namespace Controllers
    Public Class BPController

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The addresses of a business partner for the address zoom, with the fiscal ids of each
        ''' address (or of the partner when the address has none). The forms read the columns by
        ''' position: 2 street type, 3 street, 4 number, 5 complement, 6 district, 7 ZIP, 8 county
        ''' (OCNT id), 10 state, 11 country, 12 CNPJ, 13 IE, 14 CPF. AdresType "B" or "S" keeps only
        ''' billing or shipping addresses; an empty one keeps both.
        ''' </summary>
        Public Shared Function GetBPAddress(CardCode As String, AdresType As String) As DataTable
            Dim p As New Predicate
            p.CommandType = CommandType.Text
            p.CommandText = "SELECT T0.""Address"" AS ""Endereço"", T0.""AdresType"" AS ""Tipo"", T0.""AddrType"" AS ""Tipo logradouro"", " &
                "T0.""Street"" AS ""Logradouro"", T0.""StreetNo"" AS ""Número"", T0.""Building"" AS ""Complemento"", T0.""Block"" AS ""Bairro"", " &
                "T0.""ZipCode"" AS ""CEP"", T0.""County"" AS ""Município"", T0.""City"" AS ""Cidade"", T0.""State"" AS ""UF"", T0.""Country"" AS ""País"", " &
                "COALESCE(T1.""TaxId0"", T2.""TaxId0"") AS ""CNPJ"", COALESCE(T1.""TaxId1"", T2.""TaxId1"") AS ""IE"", COALESCE(T1.""TaxId4"", T2.""TaxId4"") AS ""CPF"" " &
                "FROM ""CRD1"" T0 " &
                "LEFT JOIN ""CRD7"" T1 ON T1.""CardCode"" = T0.""CardCode"" AND T1.""Address"" = T0.""Address"" AND T1.""AddrType"" = T0.""AdresType"" " &
                "LEFT JOIN ""CRD7"" T2 ON T2.""CardCode"" = T0.""CardCode"" AND COALESCE(T2.""Address"", '') = '' " &
                "WHERE T0.""CardCode"" = @CardCode AND (@AdresType = '' OR T0.""AdresType"" = @AdresType) " &
                "ORDER BY T0.""AdresType"", T0.""Address"""
            p.Add(New Predicate.PredicateParameter("CardCode", If(CardCode, String.Empty)))
            p.Add(New Predicate.PredicateParameter("AdresType", If(AdresType, String.Empty)))
            Return DirectAccessController.GetDataTable(p)
        End Function

    End Class
End Namespace
