' Holds one stored document row, with each property bound to a column of the same name, and adds a
' cancellation flag computed from the status rather than stored.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Models
Public Class RestXMLModel

    <Column("ObjType")>
    Public Property ObjType As Integer

    <Column("DocEntry")>
    Public Property DocEntry As Integer

    <Column("Status")>
    Public Property Status As String

    ''' <summary>
    ''' Not mapped, so it is never read from or written to a column. It is True only when Status
    ''' equals one of the five strings below, and False for Nothing or any other value.
    ''' </summary>
    <NotMapped>
    Public ReadOnly Property IsCancellation As Boolean
        Get
            Return Status = "101" OrElse
                    Status = "102" OrElse
                    Status = "134" OrElse
                    Status = "135" OrElse
                    Status = "136"
        End Get
    End Property

    <Column("XML")>
    Public Property Xml As String

    <Column("DocDate")>
    Public Property DocDate As Date

    <Column("AccessKey")>
    Public Property AccessKey As String

    <Column("BPLId")>
    Public Property BPLId As Integer

    <Column("JournalMemo")>
    Public Property JournalMemo As String

    <Column("Modelo")>
    Public Property Modelo As String

    <Column("XmlRet")>
    Public Property XmlRet As String

    <Column("XmlEnv")>
    Public Property XmlEnv As String

End Class
End Namespace
