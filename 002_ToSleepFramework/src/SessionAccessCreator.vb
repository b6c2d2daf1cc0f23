' Creates a session access object for a connection string named in the application configuration.
' It picks the SQL Server or the SAP HANA implementation by the entry's provider name. The three
' factory methods share the same lookup and differ only in what they set on the new object:
' nothing, IsolationLevelCRUD, or AutoCommit.
Imports Interfaces = ToSleepFramework.Interfaces
Imports ADOSupport = ToSleepFramework.ADOSupport
Imports System.Configuration

Public Class SessionAccessCreator

    Private Sub New()
    End Sub

    Public Shared Function Create(connectionStringName As String) As Interfaces.ISessionAccess
        ' An unknown name makes ConnectionStrings return Nothing, so the call fails here before
        ' any provider check. ToString yields the connection string text.
        Dim conStr As String = ConfigurationManager.ConnectionStrings(connectionStringName).ToString()
        Dim prov As String = ConfigurationManager.ConnectionStrings(connectionStringName).ProviderName
        ' The provider match ignores case through ToUpper, so "System.Data.SqlClient" matches. An
        ' empty provider name falls to Case Else and throws.
        Select Case prov.ToUpper
            Case "SYSTEM.DATA.SQLCLIENT"
                Return New ADOSupport.SqlClientSessionAccess(conStr)
            Case "SAP.DATA.HANA"
                Return New ADOSupport.HanaSessionAccess(conStr)
            Case Else
                Throw New Exception("Provedor [" & prov & "] não suportado")
        End Select
    End Function

    ''' <summary>
    ''' Uses the same lookup as Create and also sets the transaction isolation level for CRUD work
    ''' on the result.
    ''' </summary>
    Public Shared Function Create(connectionStringName As String, iso As IsolationLevel) As Interfaces.ISessionAccess
        Dim conStr As String = ConfigurationManager.ConnectionStrings(connectionStringName).ToString()
        Dim prov As String = ConfigurationManager.ConnectionStrings(connectionStringName).ProviderName
        Select Case prov.ToUpper
            Case "SYSTEM.DATA.SQLCLIENT"
                Return New ADOSupport.SqlClientSessionAccess(conStr) With {.IsolationLevelCRUD = iso}
            Case "SAP.DATA.HANA"
                Return New ADOSupport.HanaSessionAccess(conStr) With {.IsolationLevelCRUD = iso}
            Case Else
                Throw New Exception("Provedor [" & prov & "] não suportado")
        End Select
    End Function

    ''' <summary>
    ''' Uses the same lookup and returns a session with AutoCommit switched on.
    ''' </summary>
    Public Shared Function CreateWithAutoCommit(connectionStringName As String) As Interfaces.ISessionAccess
        Dim conStr As String = ConfigurationManager.ConnectionStrings(connectionStringName).ToString()
        Dim prov As String = ConfigurationManager.ConnectionStrings(connectionStringName).ProviderName
        Select Case prov.ToUpper
            Case "SYSTEM.DATA.SQLCLIENT"
                Return New ADOSupport.SqlClientSessionAccess(conStr) With {.AutoCommit = True}
            Case "SAP.DATA.HANA"
                Return New ADOSupport.HanaSessionAccess(conStr) With {.AutoCommit = True}
            Case Else
                Throw New Exception("Provedor [" & prov & "] não suportado")
        End Select
    End Function

End Class
