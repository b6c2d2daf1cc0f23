' Picks the sender class that reads the last send status of a CT-e or CT-e OS document, based on
' the schema version.
Namespace Controllers
Public Class LastStatusController
    Private Sub New()

    End Sub

    Public Shared Function GetLastStatus(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company, SchemaVersion As String) As Integer
        ' The string is compared numerically with 2.0, which routes to the v400 sender, and every
        ' other version goes to v300.
        If SchemaVersion = 2.0 Then
            Return Norritec.CTe.SEFAZInterfaces.enviadorCTev400.GetLastStatusEnvCTe(DocEntry, ObjType, c)
        Else
            Return Norritec.CTe.SEFAZInterfaces.enviadorCTev300.GetLastStatusEnvCTe(DocEntry, ObjType, c)
        End If
    End Function

    Public Shared Function GetLastStatusOS(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company, SchemaVersion As String) As Integer
        If SchemaVersion = 2.0 Then
            Return Norritec.CTe.SEFAZInterfaces.enviadorCTeOSv400.GetLastStatusEnvCTeOS(DocEntry, ObjType, c)
        Else
            Return Norritec.CTe.SEFAZInterfaces.enviadorCTeOSv300.GetLastStatusEnvCTeOS(DocEntry, ObjType, c)
        End If
    End Function
End Class
End Namespace
