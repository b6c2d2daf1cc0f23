Imports ToSleepFramework
Imports ToSleepFramework.ADOSupport
Imports Xunit

Public Class ToSleepFrameworkTests

    Private Shared Function HanaString() As String
        TestEnvironment.Prepare()
        Return String.Format("Server=127.0.0.1:{0};UserID=postgres;Password=;CURRENTSCHEMA={1}",
                             SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_PORT", "5433"),
                             SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_NAME", "SBO_COMPANY"))
    End Function

    <Fact>
    Public Sub HanaSession_FillsWithPredicateParameters()
        Dim s As New HanaSessionAccess(HanaString())
        Assert.True(s.Open(), s.LastError)
        Try
            Dim p As New Predicate()
            p.CommandText = "SELECT CAST(@v AS integer) + 1 AS ""X"""
            p.CommandType = CommandType.Text
            p.Add(New Predicate.PredicateParameter("@v", 41))
            Dim dt As New DataTable()
            s.Fill(dt, p)
            Assert.Equal(42, CInt(dt.Rows(0)("X")))
        Finally
            s.Close()
        End Try
    End Sub

End Class
