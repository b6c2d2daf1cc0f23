Imports System.ComponentModel.DataAnnotations.Schema
Imports Norritec.CTe.Controllers

Namespace Models
    ''' <summary>
    ''' A row of @LORLEZA_CD1: a SAP user authorised to use a certificate (U_NS) and the user who
    ''' authorised it, both stored encrypted (columns U_UA and U_AA) with a date (CDController.CryptWithDate).
    ''' </summary>
    Public Class CDAuthorizationModel
        <Column("U_UA")>
        Public Property AuthorizedUserCrypt As String
        <Column("U_AA")>
        Public Property UserAuthorizerCrypt As String

        <NotMapped()>
        Public ReadOnly Property AuthorizedUser As String
            Get
                Return CDController.DeCryptWithDate(AuthorizedUserCrypt)
            End Get
        End Property

        <NotMapped()>
        Public ReadOnly Property UserAuthorizer As String
            Get
                Return CDController.DeCryptWithDate(UserAuthorizerCrypt)
            End Get
        End Property
    End Class
End Namespace
