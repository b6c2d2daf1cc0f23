Imports ToSleepFramework
Imports ToSleepFramework.ADOSupport
Imports ToSleepFramework.Interfaces
Imports ToSleepFramework.Maps
Imports Xunit

<EntityMap(TableName:="tsf_person")>
Public Class TsfPerson
    Inherits AbstractEntity

    ''' <summary>
    ''' The precision of 9 and the 10-character limit on name are the rules that EntityValid
    ''' enforces in Validator_ReportsTheFirstBrokenRule.
    ''' </summary>
    <ColumnMap(ColumnName:="id", Type:=ColumnMap.ColumnType.PrimaryKey, DataType:=DbType.Int32, NumericPrecision:=9)>
    Public Property Id As Integer

    <ColumnMap(ColumnName:="name", DataType:=DbType.String, IsNullable:=False, CharacterMaxLength:=10)>
    Public Property Name As String
End Class

''' <summary>
''' Maps the same table as TsfPerson but declares the key after name, so the update test also covers
''' a key that is not the first mapped column.
''' </summary>
<EntityMap(TableName:="tsf_person")>
Public Class TsfPersonKeyLast
    Inherits AbstractEntity

    <ColumnMap(ColumnName:="name", DataType:=DbType.String, IsNullable:=False, CharacterMaxLength:=10)>
    Public Property Name As String

    <ColumnMap(ColumnName:="id", Type:=ColumnMap.ColumnType.PrimaryKey, DataType:=DbType.Int32, NumericPrecision:=9)>
    Public Property Id As Integer
End Class

' The name column mapped to a property whose type does not take its values.
<EntityMap(TableName:="tsf_person")>
Public Class TsfPersonNameAsNumber
    Inherits AbstractEntity

    <ColumnMap(ColumnName:="id", Type:=ColumnMap.ColumnType.PrimaryKey, DataType:=DbType.Int32, NumericPrecision:=9)>
    Public Property Id As Integer

    ''' <summary>
    ''' The column holds text, so loading a real row into this Integer property must raise
    ''' ArgumentException instead of leaving Name at zero.
    ''' </summary>
    <ColumnMap(ColumnName:="name", DataType:=DbType.Int32)>
    Public Property Name As Integer
End Class

''' <summary>
''' Has no EntityMap, so Add fails with the "not mapped" message instead of a database error.
''' </summary>
Public Class TsfUnmapped
    Inherits AbstractEntity
End Class

''' <summary>
''' Carries no attributes; its only mapping comes from TsfRowMap, which links Label to the name
''' column.
''' </summary>
Public Class TsfRow
    Public Property Id As Integer
    Public Property Label As String
End Class

Public Class TsfRowMap
    Inherits FluentMap.EntityMap(Of TsfRow)

    ''' <summary>
    ''' ToTable checks the length of the name it is given: "tsf_person" is accepted, while the
    ''' 21-character name at the end of FluentMap_DrivesGetListAndGuardsItsNames throws.
    ''' </summary>
    Public Sub New()
        ToTable("tsf_person")
        Map(Function(x) x.Id).ToColumn("id").IsKey()
        Map(Function(x) x.Label).ToColumn("name")
    End Sub
End Class

''' <summary>ToSleepFramework's parts (sessions, predicates, entities, maps, converters) on the company database through HanaSessionAccess.</summary>
Public Class ToSleepFrameworkTests

    Private Shared Function OpenSession() As HanaSessionAccess
        TestEnvironment.Prepare()
        SAPbobsCOM.CompanyDatabase.Execute("DROP TABLE IF EXISTS tsf_person; CREATE TABLE tsf_person (id integer PRIMARY KEY, name varchar(10) NOT NULL)")
        ' Runs at every session open, so each test starts with an empty tsf_person whose limits
        ' (name up to 10 characters, not null) match the ColumnMap attributes below. HDBADONET is
        ' set first through TestEnvironment.Prepare.
        Dim cs = String.Format("Server=127.0.0.1:{0};UserID=postgres;Password=;CURRENTSCHEMA={1}",
                               SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_PORT", "5433"),
                               SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_NAME", "SBO_COMPANY"))
        Dim s As New HanaSessionAccess(cs)
        ' LastError is passed as the assertion message, so a failed open reports the provider's
        ' reason.
        Assert.True(s.Open(), s.LastError)
        Return s
    End Function

    Private Shared Function P(sql As String, ParamArray args() As Object) As Predicate
        Dim pr As New Predicate With {.CommandText = sql}
        For i = 0 To args.Length - 1 Step 2
            pr.Add(New Predicate.PredicateParameter(CStr(args(i)), args(i + 1)))
        Next
        Return pr
    End Function

    <Fact>
    Public Sub Session_RunsCommandsWithParametersAndCommits()
        Dim s = OpenSession()
        Try
            ' Add and Update return the count of affected rows, and exactly one row matches here.
            Assert.Equal(1, s.Add(P("INSERT INTO tsf_person (id, name) VALUES (@id, @name)", "@id", 1, "@name", "Ana")))
            Assert.Equal(1, s.Update(P("UPDATE tsf_person SET name = @name WHERE id=@id", "@name", "Bia", "@id", 1)))
            Assert.True(s.Commit(), s.LastError)
            Assert.Equal("Bia", s.GetValue(P("SELECT name FROM tsf_person WHERE id = @id", "@id", 1)))
            Dim dt As New DataTable()
            s.Fill(dt, P("SELECT id, name FROM tsf_person"))
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal(1, s.Delete(P("DELETE FROM tsf_person WHERE id = @id", "@id", 1)))
            ' The delete was never committed, so after the rollback the committed row is still
            ' there and the count stays 1.
            Assert.True(s.Rollback(), s.LastError)
            ' Goes through CLng so the check does not depend on the integer type the provider
            ' gives for COUNT(*).
            Assert.Equal(1L, CLng(s.GetValue(P("SELECT COUNT(*) FROM tsf_person"))))
        Finally
            s.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Entity_CrudFollowsItsStates()
        Dim s = OpenSession()
        Try
            Dim e As TsfPerson = s.CreateEntity(GetType(TsfPerson))
            e.Id = 7
            e.Name = "Caio"
            ' A new entity is not yet in the database, so Update is rejected for its state. It
            ' still passes validation, which shows the refusal comes from the state and not from
            ' the data.
            Assert.False(e.Update())
            Assert.Equal("Estado inválido para operação", e.ErrorDescription)
            Assert.True(e.EntityValid, e.ErrorDescription)
            Assert.True(e.Add())
            Assert.Equal(StateEntity.RecordClean, e.State)
            ' After the first Add the entity is RecordClean, so a second Add is refused.
            Assert.False(e.Add())
            e.Name = "Davi"
            Assert.True(e.Update())
            s.Commit()

            Dim loaded As TsfPerson = s.CreateEntity(GetType(TsfPerson))
            loaded.Id = 7
            Assert.True(loaded.LoadByKey())
            Assert.Equal("Davi", loaded.Name)
            Assert.True(loaded.Delete())
            ' A deleted entity stays in memory in the RecordGhost state.
            Assert.Equal(StateEntity.RecordGhost, loaded.State)
            ' An entity whose key column is declared last: the update still goes through.
            Dim last As TsfPersonKeyLast = s.CreateEntity(GetType(TsfPersonKeyLast))
            last.Id = 8
            last.Name = "Eli"
            Assert.True(last.Add())
            last.Name = "Gil"
            Assert.True(last.Update(), s.LastError)
            s.Commit()
            Assert.Equal("Gil", s.GetValue(P("SELECT name FROM tsf_person WHERE id = @id", "@id", 8)))
            ' A column value that its property rejects is passed on, not left out of the loaded entity.
            Dim wrong As TsfPersonNameAsNumber = s.CreateEntity(GetType(TsfPersonNameAsNumber))
            wrong.Id = 8
            ' Row 8 now holds "Gil", which cannot be converted to Integer, so loading it raises
            ' the error.
            Assert.Throws(Of ArgumentException)(Function() wrong.LoadByKey())
            ' A class without EntityMap is told apart from other faults.
            Assert.Equal("Classe não mapeada com EntityMap", Assert.Throws(Of Exception)(Function() New TsfUnmapped().Add()).Message)
        Finally
            s.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Validator_ReportsTheFirstBrokenRule()
        ' The rules are checked in order and only the first broken one is reported. The empty name
        ' is reported as null, "nome comprido" has 13 characters against the limit of 10, and
        ' 1234567890 has 10 digits against a precision of 9.
        Dim e As New TsfPerson With {.Id = 1, .Name = ""}
        Assert.False(e.EntityValid)
        Assert.Equal("Coluna name não aceita valor nulo", e.ErrorDescription)
        e.Name = "nome comprido"
        Assert.False(e.EntityValid)
        Assert.Contains("excedeu o limite de caracteres (10)", e.ErrorDescription)
        e.Name = "ok"
        e.Id = 1234567890
        Assert.False(e.EntityValid)
        Assert.Contains("ultrapassou o limite de 9", e.ErrorDescription)
    End Sub

    <Fact>
    Public Sub FluentMap_DrivesGetListAndGuardsItsNames()
        ' The container is shared by every test, so the map is registered only if it is not
        ' already there.
        If FluentMap.Container.Resolve(Of TsfRow)() Is Nothing Then FluentMap.Container.RegisterMap(Of TsfRowMap)()
        Dim s = OpenSession()
        Try
            s.Add(P("INSERT INTO tsf_person (id, name) VALUES (@id, @name)", "@id", 3, "@name", "Eva"))
            s.Commit()
            ' GetList fills TsfRow objects through the fluent map, so the name column ends up in
            ' Label.
            Dim rows = s.GetList(Of TsfRow)(P("SELECT id, name FROM tsf_person"))
            Assert.Equal("Eva", rows.Single().Label)
            Assert.Equal("tsf_person", FluentMap.Container.Resolve(Of TsfRow)().TableName)
        Finally
            s.Close()
        End Try
        ' Runs after the session has closed, because the name check needs no database.
        Assert.Throws(Of Exception)(Sub() Call New TsfRowMap().ToTable("a_table_name_too_long"))
    End Sub

    <Fact>
    Public Sub ConvertQueryForHana_RewritesParametersButNotUserTables()
        Dim q = "SELECT ISNULL(""U_X"", '') FROM ""@LORLEZA_CTE_IDE"" WHERE ""Code""=@code AND LEN(x) > 0 AND d < GETDATE()"
        ' Rewrites q in place. ISNULL becomes COALESCE, @code becomes :code, LEN becomes LENGTH
        ' and GETDATE() becomes CURRENT_TIMESTAMP, while the quoted table name keeps its leading
        ' @.
        HanaSessionAccess.ConvertQueryForHana(q)
        Assert.Equal("SELECT COALESCE(""U_X"", '') FROM ""@LORLEZA_CTE_IDE"" WHERE ""Code""=:code AND LENGTH(x) > 0 AND d < CURRENT_TIMESTAMP", q)
    End Sub

    <Fact>
    Public Sub DataTableConverter_BuildsTheEntityTable()
        Dim s = OpenSession()
        Try
            s.Add(P("INSERT INTO tsf_person (id, name) VALUES (@id, @name)", "@id", 5, "@name", "Ivo"))
            s.Commit()
            Dim pr = P("SELECT id, name FROM tsf_person")
            ' ObjectType tells the iterator which entity class to build from each row.
            pr.ObjectType = GetType(TsfPerson)
            Dim it = s.CreateEntityIterator(pr)
            Dim dt = DataTableConverter.GetDataTable(GetType(TsfPerson), it)
            Assert.Equal("Ivo", dt.Rows(0)("name"))
            pr.ObjectType = GetType(TsfPersonNameAsNumber)
            ' Using disposes the second iterator even though Next throws inside it.
            Using wrong = s.CreateEntityIterator(pr)
                Assert.Throws(Of ArgumentException)(Function() wrong.Next())
            End Using
        Finally
            s.Close()
        End Try
    End Sub

End Class
