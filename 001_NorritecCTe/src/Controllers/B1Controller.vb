Imports System.Net

Namespace Controllers
    Public Class B1Controller

        Private Sub New()
        End Sub

        ''' <summary>Company database of the connected SAP company.</summary>
        Public Shared ReadOnly Property CompanyDB As String
        ''' <summary>Database server of the connected SAP company.</summary>
        Public Shared ReadOnly Property Server As String
        ''' <summary>SAP user signed in to the client.</summary>
        Public Shared ReadOnly Property UserName As String

        ''' <summary>
        ''' Keeps the connected company's database, server and user (SubMain calls it right after
        ''' connecting, before the version steps).
        ''' </summary>
        Public Shared Sub SetCompanyInfo()
            Dim company As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
            _CompanyDB = company.CompanyDB
            _Server = company.Server
            _UserName = company.UserName
        End Sub

        ''' <summary>
        ''' Makes the proxy saved in @LORLEZA_PROXY the process's default web proxy; with none saved,
        ''' web requests go direct.
        ''' </summary>
        Public Shared Sub SetProxy()
            WebRequest.DefaultWebProxy = ProxyController.GetProxy()
        End Sub

    End Class
End Namespace
