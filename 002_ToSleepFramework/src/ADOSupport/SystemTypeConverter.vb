' Maps the runtime type of a value to an ADO.NET DbType. An enum value maps to Int32, and any type
' not listed, String included, falls back to AnsiString.
Namespace ADOSupport
    Public Class SystemTypeConverter

        ''' <summary>
        ''' The private constructor means the class is used only through its shared function.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' obj must not be Nothing, since its GetType is called. The checks run in order and the
        ''' first match wins, so enums are caught before any numeric test.
        ''' </summary>
        Public Shared Function GetDbType(ByRef obj As Object) As Data.DbType
            If obj.GetType.IsEnum Then
                Return Data.DbType.Int32
            ElseIf obj.GetType Is GetType(Int32) Then
                Return Data.DbType.Int32
            ElseIf obj.GetType Is GetType(Integer) Then
                Return Data.DbType.Int32
            ElseIf obj.GetType Is GetType(Int64) Then
                Return Data.DbType.Int64
            ElseIf obj.GetType Is GetType(Int16) Then
                Return Data.DbType.Int16
            ElseIf obj.GetType Is GetType(Boolean) Then
                Return Data.DbType.Boolean
            ElseIf obj.GetType Is GetType(Decimal) Then
                Return Data.DbType.Decimal
            ElseIf obj.GetType Is GetType(Double) Then
                Return Data.DbType.Double
            ElseIf obj.GetType Is GetType(Single) Then
                Return Data.DbType.Single
            ElseIf obj.GetType Is GetType(Date) Then
                Return Data.DbType.DateTime
            ElseIf obj.GetType Is GetType(Date) Then
                Return Data.DbType.DateTime
            ElseIf obj.GetType Is GetType(Byte()) Then
                Return Data.DbType.Binary
            ElseIf obj.GetType Is GetType(Byte) Then
                Return Data.DbType.Byte
            ElseIf obj.GetType Is GetType(System.Guid) Then
                Return Data.DbType.Guid
            ElseIf obj.GetType Is GetType(UInt16) Then
                Return Data.DbType.UInt16
            ElseIf obj.GetType Is GetType(UInt32) Then
                Return Data.DbType.UInt32
            ElseIf obj.GetType Is GetType(UInt64) Then
                Return Data.DbType.UInt64
            End If

            Return Data.DbType.AnsiString
        End Function

    End Class
End Namespace
