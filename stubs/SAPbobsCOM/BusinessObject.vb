' Stand-in for the SAP Business One DI API: what every business object shares. The object reads its
' row (and its lines) with GetByKey; Add, Update and Remove write them in one transaction and, as the
' DI API does, return 0 or an error code whose text Company.GetLastErrorDescription gives.
Imports Npgsql

Public MustInherit Class BusinessObject
    Friend ReadOnly Company As Company
    Friend ReadOnly Header As RowSet
    ''' <summary>The line tables of the object, keyed by the header key and their own line key.</summary>
    Friend ReadOnly Children As New List(Of RowSet)

    Friend Sub New(company As Company, header As RowSet)
        Me.Company = company
        Me.Header = header
    End Sub

    ''' <summary>The header's key column, which the line tables have too, holding the header's key.</summary>
    Friend ReadOnly Property KeyColumn As String
        Get
            Return Header.KeyColumns(0)
        End Get
    End Property

    Public Function GetByKey(Key As Object) As Boolean
        Try
            ' The key is taken as the key column's type ("5" reads DocEntry 5).
            If Not Header.Load({KeyColumn, Field.ToColumn(Key, Header.Table.Columns(KeyColumn).DataType)}) Then
                For Each l In Children
                    l.Clear()
                Next
                Return False
            End If
            For Each l In Children
                l.Load({KeyColumn, Header.GetValue(KeyColumn)})
            Next
            Return True
        Catch ex As Exception
            Company.SetError(-1, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Checks or fills the values before a new row is written (key numbers, mandatory fields).</summary>
    Friend Overridable Sub BeforeAdd(conn As NpgsqlConnection, tx As NpgsqlTransaction)
    End Sub

    Public Function Add() As Integer
        Return Run(Sub(conn, tx)
                       If Header.Count = 0 Then Header.AddRow()
                       Dim r = Header.Table.Rows(Header.Index)
                       If r.RowState <> System.Data.DataRowState.Added Then
                           ' A record read by GetByKey is added as a new one with its current values and lines.
                           For Each t In Children.Select(Function(c) c.Table).Concat({Header.Table})
                               For Each lr As System.Data.DataRow In t.Rows
                                   lr.AcceptChanges()
                                   lr.SetAdded()
                               Next
                           Next
                       End If
                       BeforeAdd(conn, tx)
                       Dim key = Header.GetValue(KeyColumn)
                       Header.Save(conn, tx)
                       For Each l In Children
                           For Each lr As System.Data.DataRow In l.Table.Rows
                               If l.Table.Columns.Contains(KeyColumn) Then lr(KeyColumn) = key
                           Next
                           l.Save(conn, tx)
                       Next
                   End Sub)
    End Function

    Public Function Update() As Integer
        Return Run(Sub(conn, tx)
                       If Header.Count = 0 OrElse Header.Table.Rows(Header.Index).RowState = System.Data.DataRowState.Added Then
                           Throw New InvalidOperationException("No record was read with GetByKey; nothing to update.")
                       End If
                       Header.Save(conn, tx)
                       For Each l In Children
                           l.Save(conn, tx)
                       Next
                   End Sub)
    End Function

    Public Function Remove() As Integer
        Return Run(Sub(conn, tx)
                       For Each l In Children
                           For i = 0 To l.Count - 1
                               l.Index = i
                               l.Delete(conn, tx)
                           Next
                       Next
                       Header.Delete(conn, tx)
                   End Sub, remove:=True)
    End Function

    Private Function Run(work As Action(Of NpgsqlConnection, NpgsqlTransaction), Optional remove As Boolean = False) As Integer
        Try
            Using conn = CompanyDatabase.Open(), tx = conn.BeginTransaction()
                work(conn, tx)
                tx.Commit()
            End Using
            If remove Then
                Header.Clear()
            Else
                Header.AcceptChanges()
            End If
            For Each l In Children
                If remove Then l.Clear() Else l.AcceptChanges()
            Next
            Company.SetError(0, "")
            Return 0
        Catch ex As PostgresException When ex.SqlState = "23505"
            Company.SetError(Metadata.AlreadyExists, "A record with this key already exists in " & Header.TableName & ".")
            Return Metadata.AlreadyExists
        Catch ex As Exception
            Company.SetError(-1, ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>The user-defined fields (columns "U_...") of the header row.</summary>
    Public ReadOnly Property UserFields As UserFields
        Get
            Return New UserFields(Header)
        End Get
    End Property
End Class

Public Class UserFields
    Private ReadOnly _rows As IRowSource

    Friend Sub New(rows As IRowSource)
        _rows = rows
    End Sub

    Public ReadOnly Property Fields As Fields
        Get
            Return New Fields(_rows, "U_")
        End Get
    End Property
End Class

''' <summary>A line collection of a business object (the rows of one line table for the object's key).</summary>
Public MustInherit Class BusinessObjectLines
    Friend ReadOnly Rows As RowSet

    Friend Sub New(rows As RowSet)
        Me.Rows = rows
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Public Sub SetCurrentLine(LineNum As Integer)
        Rows.SetCurrentLine(LineNum)
    End Sub

    Public ReadOnly Property UserFields As UserFields
        Get
            Return New UserFields(Rows)
        End Get
    End Property
End Class
