' Holds one document row for the control panel: its identifiers, CTe access key, type, model and
' version, plus the exception recorded while processing it. Only CTeAccessKey and Exception can
' change after construction; every other value is set once in the constructor.
Namespace Models
    Public Class ControlPanelRow

        Public ReadOnly Property Code As String
        Public ReadOnly Property DocEntry As Integer
        Public ReadOnly Property DocNum As Integer
        Public ReadOnly Property ObjType As Integer
        Public Property CTeAccessKey As String
        Public ReadOnly Property DSDocType As String
        Public ReadOnly Property ModelDoc As String
        Public ReadOnly Property VerCte As String
        Public Property Exception As Exception

        Public Sub New(codeP As String,
                       docEntryP As Integer,
                       docNumP As Integer,
                       objTypeP As Integer,
                       cTeAccessKeyP As String,
                       dSDocTypeP As String,
                       model As String,
                       verCteP As String)
            ' Read-only auto-properties are assigned through their implicit underscore-prefixed
            ' backing fields, while CTeAccessKey is writable and so is set through the property
            ' itself.
            _Code = codeP
            _DocEntry = docEntryP
            _DocNum = docNumP
            _ObjType = objTypeP
            CTeAccessKey = cTeAccessKeyP
            _DSDocType = dSDocTypeP
            _ModelDoc = model
            _VerCte = verCteP
        End Sub

        ''' <summary>
        ''' Overwrites any earlier exception, so only the latest one is kept, and
        ''' LiveDataCte.GetErrors reports any row whose Exception is not Nothing.
        ''' </summary>
        Public Sub AddException(ex As Exception)
            Exception = ex
        End Sub

    End Class

End Namespace
