' Shared live state for CTe processing: a busy flag, the list of rows being handled and an error
' counter. AddException increments the counter and raises NewException, while GetErrors builds
' messages from row exceptions, so the count and the message list are tracked separately and need
' not match.
Namespace Models

    Public Class LiveDataCte

        Public Event NewException()

        Private _IsBusy As Boolean = False
        ''' <summary>
        ''' Changed only by AddException and CleanErrors.
        ''' </summary>
        Private _ErrorCount As Integer

        Public RowsCte As New List(Of ControlPanelRow)

        Public Sub ModifyStatusToBusy()
            _IsBusy = True
        End Sub

        Public Sub ModifyStatusToFree()
            _IsBusy = False
        End Sub

        Public Function IsBusy() As Boolean
            Return _IsBusy
        End Function

        Public Function GetNumErrors() As Integer
            Return _ErrorCount
        End Function

        ''' <summary>
        ''' Resets only the counter; exceptions stored on rows are left in place and still appear in
        ''' GetErrors.
        ''' </summary>
        Public Sub CleanErrors()
            _ErrorCount = 0
        End Sub

        Public Function GetErrors() As List(Of String)
            Dim errors As New List(Of String)

            ' Each message gives document number, object type and exception message, e.g.
            ' "Documento: 15 Tipo: 13 Mensagem: ...".
            For Each row In RowsCte.Where(Function(x) x.Exception IsNot Nothing)
                errors.Add($"Documento: {row.DocNum} Tipo: {row.ObjType} Mensagem: {row.Exception.Message}")
            Next

            Return errors
        End Function

        ''' <summary>
        ''' Does not store an exception anywhere; the caller attaches it to a row with
        ''' ControlPanelRow.AddException.
        ''' </summary>
        Public Sub AddException()
            _ErrorCount += 1
            RaiseEvent NewException()
        End Sub

    End Class

End Namespace
