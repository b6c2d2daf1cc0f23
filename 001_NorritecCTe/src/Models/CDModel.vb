' Holds one stored certificate record whose properties map to U_-prefixed columns, while the
' NotMapped InstallationId and CD are built on first read from stored text through CDController
' helpers and cached in private fields for later reads.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Security.Cryptography.X509Certificates
Imports Norritec.CTe.Controllers
Namespace Models
Public Class CDModel

    Public Property Code As String
    <Column("U_NS")>
    Public Property SerialNumber As String
    <Column("U_DV")>
    Public Property ExpirationDate As Date
    <Column("U_Apelido")>
    Public Property [Alias] As String
    <Column("U_Senha")>
    Public Property Pass As String
    <Column("U_CD")>
    Public Property RawData As String
    <Column("U_EN")>
    Public Property EncodingName As String
    <Column("U_InstId")>
    Public Property InstallationIdCrypt As String
    <NotMapped()>
    Private _InstallationId As String
    <NotMapped()>
    Public ReadOnly Property InstallationId As String
        Get
            ' An empty or Nothing result is not cached, so the helper runs again on every read.
            If String.IsNullOrEmpty(_InstallationId) Then
                _InstallationId = CDController.DeCryptWithDate(InstallationIdCrypt)
            End If
            Return _InstallationId
        End Get
    End Property
    <NotMapped()>
    Private _CD As X509Certificate2
    <NotMapped()>
    Public ReadOnly Property CD As X509Certificate2
        Get
            If _CD Is Nothing Then
                Dim CertText As String = CDController.DeCryptRawValue(RawData)
                Dim certPass As String = CDController.DeCryptRawValue(Me.Pass)
                ' GetEncoding throws for an unknown EncodingName; the same encoding turns the text
                ' back into certificate bytes opened with the decrypted password.
                Dim textEncoding = Text.Encoding.GetEncoding(EncodingName)
                Dim bytes As Byte() = textEncoding.GetBytes(CertText)
                _CD = New X509Certificate2(bytes, certPass)
            End If
            Return _CD
        End Get
    End Property


End Class
End Namespace
