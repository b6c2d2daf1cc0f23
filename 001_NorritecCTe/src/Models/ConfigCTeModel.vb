' Carries per-branch settings for CT-e issuance, e-mail delivery, output folders and validation
' switches as plain properties with no logic. Only the constructor assigns values; every other
' property keeps its type default until a caller sets it.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Norritec.CTe.Controllers
Namespace Models
Public Class ConfigCTeModel

    ''' <summary>
    ''' AmbienteCTe starts at 2 and ModalPadrao at "01"; SenhaEmailCriptografada starts empty, so
    ''' unlike the other strings it is not Nothing before assignment.
    ''' </summary>
    Sub New()
        AmbienteCTe = 2
        ModalPadrao = "01"
        SenhaEmailCriptografada = String.Empty
    End Sub

    Public Property BPLId As Integer
    Public Property Issuer As IssuerModel
    Public Property AmbienteCTe As Short
    Public Property ModalPadrao As String
    Public Property NumSerieCertDig As String
    Public Property ChaveAddOn As String
    Public Property ChaveAddOnValida As Boolean
    Public Property DataValidadeChave As Date
    Public Property MailHost As String
    Public Property MailPort As Integer
    Public Property Email As String
    Public Property UserEmail As String
    Public Property SenhaEmail As String
    ''' <summary>
    ''' Stored as text rather than Boolean, so readers must interpret the value themselves.
    ''' </summary>
    Public Property UsaSslNoEmail As String
    Public Property CamposCriados As String
    Public Property InicioOpe As Date
    Public Property EnviaPDFPN As Boolean
    ''' <summary>
    ''' Nothing here keeps this in step with SenhaEmail; each is set separately.
    ''' </summary>
    Public Property SenhaEmailCriptografada As String
    Public Property NomeCampoRepresentaCreditoPresumidoINV4 As String
    Public Property DirDacte As String
    Public Property DirCusDacte As String
    Public Property DirCusDacteOS As String
    Public Property DirCusCCe As String
    Public Property EmailDescComplementar As String
    ''' <summary>
    ''' FusoHorario and TimeZone are independent; setting one does not update the other.
    ''' </summary>
    Public Property FusoHorario As Integer
    Public Property TimeZone As TimeZoneInfo
    Public Property TelefonePN As enBPPhoneConf
    Public Property SemValidar As Boolean
    Public Property EndPadraoPN As String
    Public Property VlCrgAverAut As Boolean
    Public Property ImpFedObs As Boolean
    Public Property VerCte As String
    Public Property VerCteOs As String
    Public Property SemExpeRece As Boolean
    Public Property SemRemetente As Boolean
    Public Property BackupPath As String
    Public Property NfmCode As String

End Class
End Namespace
