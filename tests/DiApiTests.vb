Imports ToSleepFramework
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports B1.Forms.Adapters
Imports Xunit

''' <summary>
''' The DI API's Recordset as the add-on and its data library read it: rows of the company database
''' walked through Fields, with NULL handed back as the column type's empty value.
''' </summary>
Public Class DiApiTests

    Public Class UserRow
        Public Property USERID As Integer
        Public Property USER_CODE As String
        Public Property E_Mail As String
        Public Property Active As Boolean
        Public Property Kind As SAPbobsCOM.BoYesNoEnum
        Public Property Amount As Decimal
    End Class

    Private Shared _company As SAPbobsCOM.Company

    ' A Recordset of the connected company, as the DI API hands one out.
    Private Shared Function NewRecordset() As SAPbobsCOM.Recordset
        If _company Is Nothing Then
            _company = New SAPbobsCOM.CompanyClass()
            Assert.Equal(0, _company.Connect())
        End If
        Return _company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
    End Function

    ' RecordSetConverter turns the rows of a DI Recordset into entities.
    <Fact>
    Public Sub RecordSetConverter_MapsRecordsetRowsToEntities()
        RecordSetConverter.RecorsetFactoryHandler = AddressOf NewRecordset
        Dim sql = "SELECT 7 AS ""USERID"", 'ana' AS ""USER_CODE"", CAST(NULL AS varchar(100)) AS ""E_Mail"", 'Y' AS ""Active"", '1' AS ""Kind"", CAST(2.5 AS numeric(19,6)) AS ""Amount"" " &
                  "UNION ALL SELECT 8, 'bia', 'bia@example.com', 'N', '0', 0"
        Using c As New RecordSetConverter()
            Dim list = c.GetList(Of UserRow)(sql)
            Assert.Equal(2, list.Count)
            ' A NULL column reaches the entity as "" (the DI API never hands out DBNull).
            Assert.Equal("", list(0).E_Mail)
            Assert.Equal(7, list(0).USERID)
            Assert.True(list(0).Active)
            Assert.Equal(SAPbobsCOM.BoYesNoEnum.tYES, list(0).Kind)
            Assert.Equal(2.5D, list(0).Amount)
            Assert.False(list(1).Active)
            Assert.Equal("bia@example.com", list(1).E_Mail)
        End Using
    End Sub

    <Fact>
    Public Sub RecordSetConverter_NoRowsGivesEmptyList()
        RecordSetConverter.RecorsetFactoryHandler = AddressOf NewRecordset
        Using c As New RecordSetConverter()
            Dim list = c.GetList(Of UserRow)("SELECT 1 AS ""USERID"", '' AS ""USER_CODE"", '' AS ""E_Mail"", 'Y' AS ""Active"", '1' AS ""Kind"", 0 AS ""Amount"" WHERE 1 = 0")
            Assert.NotNull(list)
            Assert.Empty(list)
        End Using
    End Sub

    ' RecordsetConverterHelper types each column from the first row's value; a NULL there still gives
    ' the column's own type, because the DI API hands NULL out as that type's empty value.
    <Fact>
    Public Sub RecordsetConverterHelper_TypesColumnsFromTheRecordset()
        Dim rs = NewRecordset()
        rs.DoQuery("SELECT CAST(NULL AS integer) AS ""Code"", CAST(1.25 AS numeric(19,6)) AS ""Rate"", 'SP' AS ""UF"" " &
                   "UNION ALL SELECT 3550308, 2, 'RJ'")
        Dim dt = New RecordsetConverterHelper(rs).GetDataTable()
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(GetType(Integer), dt.Columns("Code").DataType)
        Assert.Equal(GetType(Double), dt.Columns("Rate").DataType)
        Assert.Equal(0, dt.Rows(0)("Code"))
        Assert.Equal(3550308, dt.Rows(1)("Code"))
        Assert.Equal("RJ", dt.Rows(1)("UF"))
        Assert.True(rs.EoF)
    End Sub

    ' A version step adds a field only when it is missing, so a step run again never fails.
    ' The definition is the add-on's own (Create_Fields_OCRY).
    <Fact>
    Public Sub UserFieldsMDHelper_AddsAFieldOnlyWhenMissing()
        Dim c = ApplicationAdapter.GetCompany()
        For i = 1 To 2
            Dim f As SAPbobsCOM.UserFieldsMD = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            f.TableName = "OCRY"
            f.Name = "LORLEZA_BACEN"
            f.Description = "Código BACEN"
            f.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            f.EditSize = 4
            f.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Assert.Equal(0, UserFieldsMDHelper.AddIfNotExists(f))
        Next
        Assert.NotEqual(-1, UserTableController.GetFieldID(c, "OCRY", "LORLEZA_BACEN"))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery("SELECT character_maximum_length FROM information_schema.columns WHERE table_name = 'OCRY' AND column_name = 'U_LORLEZA_BACEN'")
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal(4, CInt(rs.Fields.Item(0).Value))
    End Sub

    ' The add-on's rows of "@" tables: UserTableController finds the table with or without "@",
    ' writes a field with or without "U_", and a second Add of the same Code fails with the
    ' company's error text, as the callers that check Add's result expect.
    <Fact>
    Public Sub UserTableController_WritesAndReadsUserTableRows()
        Dim c = ApplicationAdapter.GetCompany()
        Dim md As SAPbobsCOM.UserTablesMD = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserTables)
        If Not md.GetByKey("LORLEZA_DITEST") Then
            md.TableName = "LORLEZA_DITEST"
            md.TableDescription = "DI API test"
            Assert.Equal(0, md.Add())
        End If
        Dim f As SAPbobsCOM.UserFieldsMD = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        f.TableName = "LORLEZA_DITEST"
        f.Name = "Status"
        f.Description = "Status"
        f.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        f.EditSize = 10
        UserFieldsMDHelper.AddIfNotExists(f)

        Dim code = CStr(UserTableController.GetMaxCode("@LORLEZA_DITEST") + 1)
        Dim tb = UserTableController.GetUserTable("@LORLEZA_DITEST")
        UserTableController.SetValueField("Status", "OK", tb)
        tb.Code = code
        tb.Name = code
        Assert.Equal(0, tb.Add())

        Dim read = UserTableController.GetUserTable("LORLEZA_DITEST")
        Assert.True(read.GetByKey(code))
        Assert.Equal("OK", UserTableController.GetValueField("U_Status", read))
        Assert.Equal(CInt(code), UserTableController.GetMaxCode("@LORLEZA_DITEST"))

        Dim again = UserTableController.GetUserTable("LORLEZA_DITEST")
        again.Code = code
        again.Name = code
        Assert.NotEqual(0, again.Add())
        Assert.NotEmpty(c.GetLastErrorDescription())
    End Sub

End Class
