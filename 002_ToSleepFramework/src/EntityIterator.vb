' Turns the rows of a query into entity objects, one row per call to Next. The first call asks the
' session for a data reader built from the predicate. Each row becomes a new instance of the
' predicate's object type, and matching columns are copied into properties that carry ColumnMap
' attributes. When the rows run out, the reader is closed and the iterator resets, so the next
' call runs the query again. GetDataTable and Dispose both act on this same reader.
Imports System.Data
Imports System.Reflection
Imports ToSleepFramework.Maps
Imports ToSleepFramework.Interfaces

Public Class EntityIterator
    Inherits AbstractIterator
    Implements IDisposable
    Dim _dataSource As IDataReader
    Dim _objType As Type
    Dim _currentIdx As Integer = 0
    Dim _currentItem As Object
    Dim _step As Integer = 1
    Dim _sessionAccess As ISessionAccess
    ''' <summary>
    ''' True means no reader is open, so the next call to Next must start a query.
    ''' </summary>
    Dim _eof As Boolean = True
    Dim _predicate As Predicate
    Public Sub New(ByRef p As Predicate, ByRef sa As ISessionAccess)
        _objType = p.ObjectType
        _sessionAccess = sa
        _predicate = p
    End Sub

    Public Overrides Function [Next]() As Boolean
        If _eof = True Then
            _dataSource = _sessionAccess.GetDataReader(_predicate)
            _eof = False
        End If
        With _dataSource
            ' The loop body ends in a return, so each call reads at most one row.
            Do While .Read
                _currentItem = Activator.CreateInstance(_objType)
                CType(_currentItem, AbstractEntity).SessionAccess = _sessionAccess
                For y As Integer = 0 To (.FieldCount - 1)
                    For Each myPA As PropertyInfo In _currentItem.GetType().GetProperties()
                        Dim attMap As Array = myPA.GetCustomAttributes(GetType(ColumnMap), True)
                        For indxA As Integer = 0 To (attMap.Length - 1)
                            Dim m As ColumnMap = attMap(indxA)
                            ' Names are compared case-insensitively, so a column "nome" fills a
                            ' map named "NOME". DBNull values are skipped, which leaves the
                            ' property at its default.
                            If .GetName(y).ToUpper() = m.ColumnName.ToUpper AndAlso _
                               .GetValue(y) IsNot DBNull.Value Then
                                ' A failed assignment, such as a type mismatch, is passed on to
                                ' the caller.
                                myPA.SetValue(_currentItem, .GetValue(y), Nothing)

                            End If
                        Next
                    Next
                Next
                Return True
            Loop
            ' Resetting here makes the iterator reusable.
            _eof = True
            _currentItem = Nothing
            CloseDataReader()
            Return False
        End With
    End Function


    Private Sub CloseDataReader()
        If Not _dataSource Is Nothing Then
            If _dataSource.IsClosed = False Then
                _dataSource.Close()
            End If
        End If
    End Sub

    Public Overrides Function CurrentItem() As Object
        Return _currentItem
    End Function

    Public Overrides Function GetDataTable() As System.Data.DataTable
        ' Utiliza de outra classe para criação de tabela
        Return DataTableConverter.GetDataTable(_objType, Me)
    End Function

    Private _disposed As Boolean = False
    Protected Sub AuxiliaryDispose(ByVal disposing As Boolean)
        If Not Me._disposed Then
            If disposing Then
                ' verifica se é necessário tratar a dispose
                CloseDataReader()
            End If
        End If
        Me._disposed = True
    End Sub

    Public Overrides Sub Dispose() Implements IDisposable.Dispose
        AuxiliaryDispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
