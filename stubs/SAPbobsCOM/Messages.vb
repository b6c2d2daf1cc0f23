' Stand-in for the SAP Business One DI API: the messages service, which sends an internal message
' (OALR) to its recipients' inboxes (OAIB), with its data columns (ALR2) and lines (ALR3).

Public Class MessagesService
    Private ReadOnly _company As Company

    Friend Sub New(company As Company)
        _company = company
    End Sub

    Public Function GetDataInterface(dataInterface As MessagesServiceDataInterfaces) As Object
        Return New Message()
    End Function

    ''' <summary>Writes the message from the logged-in user; a recipient that is no user (OUSR.USER_CODE) fails it.</summary>
    Public Function SendMessage(Message As Message) As Object
        Dim sender = _company.UserSignature
        Using conn = CompanyDatabase.Open(), tx = conn.BeginTransaction()
            Dim code = CInt(Scalar(conn, tx, "SELECT COALESCE(MAX(""Code""), 0) + 1 FROM ""OALR"""))
            Metadata.Exec(conn, tx, "INSERT INTO ""OALR"" (""Code"", ""Type"", ""Subject"", ""UserText"", ""UserSign"", ""RecDate"") VALUES (@p0, 'M', @p1, @p2, @p3, @p4)",
                          code, Message.Subject, Message.Text, sender, Date.Now)
            ' The recipient's SendInternal and UserType are never read, so every recipient gets an
            ' inbox row here, whereas the DI API delivers the internal message only to recipients
            ' whose SendInternal is tYES.
            For Each r In Message.RecipientCollection.Items
                Dim user = Scalar(conn, tx, "SELECT ""USERID"" FROM ""OUSR"" WHERE ""USER_CODE"" = @p0", r.UserCode)
                If user Is Nothing Then Throw New InvalidOperationException("Recipient " & r.UserCode & " is not a user.")
                Metadata.Exec(conn, tx, "INSERT INTO ""OAIB"" (""AlertCode"", ""UserSign"", ""Opened"", ""RecDate"") VALUES (@p0, @p1, 'N', @p2)", code, CInt(user), Date.Now)
            Next
            For c = 0 To Message.MessageDataColumns.Items.Count - 1
                Dim col = Message.MessageDataColumns.Items(c)
                Metadata.Exec(conn, tx, "INSERT INTO ""ALR2"" (""Code"", ""Location"", ""ColName"", ""Link"") VALUES (@p0, @p1, @p2, @p3)",
                              code, c, col.ColumnName, If(col.Link = BoYesNoEnum.tYES, "Y", "N"))
                For l = 0 To col.MessageDataLines.Items.Count - 1
                    Dim line = col.MessageDataLines.Items(l)
                    Metadata.Exec(conn, tx, "INSERT INTO ""ALR3"" (""Code"", ""Location"", ""Line"", ""Value"", ""ObjType"", ""KeyStr"") VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                  code, c, l, line.Value, line.Object, line.ObjectKey)
                Next
            Next
            tx.Commit()
        End Using
        ' Gives Nothing in this stub, whereas the DI API's SendMessage hands back a message header
        ' for the sent message.
        Return Nothing
    End Function

    Private Shared Function Scalar(conn As Npgsql.NpgsqlConnection, tx As Npgsql.NpgsqlTransaction, sql As String, ParamArray args() As Object) As Object
        Using cmd As New Npgsql.NpgsqlCommand(sql, conn, tx)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class

Public Class Message
    Public Property Subject As String
    Public Property Text As String
    Public ReadOnly Property RecipientCollection As New RecipientCollection()
    Public ReadOnly Property MessageDataColumns As New MessageDataColumns()
End Class

Public Class RecipientCollection
    Friend ReadOnly Items As New List(Of Recipient)

    Public Function Add() As Recipient
        Items.Add(New Recipient())
        Return Items(Items.Count - 1)
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public Function Item(Index As Integer) As Recipient
        Return Items(Index)
    End Function
End Class

Public Class Recipient
    Public Property UserCode As String
    Public Property SendInternal As BoYesNoEnum
    Public Property UserType As BoMsgRcpTypes
End Class

Public Class MessageDataColumns
    Friend ReadOnly Items As New List(Of MessageDataColumn)

    Public Function Add() As MessageDataColumn
        Items.Add(New MessageDataColumn())
        Return Items(Items.Count - 1)
    End Function
End Class

Public Class MessageDataColumn
    Public Property ColumnName As String
    Public Property Link As BoYesNoEnum
    Public ReadOnly Property MessageDataLines As New MessageDataLines()
End Class

Public Class MessageDataLines
    Friend ReadOnly Items As New List(Of MessageDataLine)

    Public Function Add() As MessageDataLine
        Items.Add(New MessageDataLine())
        Return Items(Items.Count - 1)
    End Function
End Class

Public Class MessageDataLine
    Public Property [Object] As String
    Public Property ObjectKey As String
    Public Property Value As String
End Class
