' Loads the per-branch CT-e configuration row and turns it into a ConfigCTeModel. GetConfigCTe
' fills the model field by field from one query, and several steps read fields set earlier: the
' license helpers need ChaveAddOn and Issuer, and the mail password is decrypted from the raw
' value just stored. When no row is found, the model still carries BPLId and Issuer, with every
' other field left at its default.
Namespace Controllers
    Public Class ConfigCTeController

#Region " Construtor "

        ''' <summary>
        ''' Private constructor: only the shared methods are meant to be called.
        ''' </summary>
        Private Sub New()

        End Sub

#End Region

#Region " Métodos "

        Public Shared Function GetConfigCTe(ByVal BPLId As Integer) As Norritec.CTe.Models.ConfigCTeModel

            Dim ConfigCTe As New Norritec.CTe.Models.ConfigCTeModel

            ' Without multiple branches, the configuration is always read for branch 1, whatever
            ' BPLId was passed.
            ConfigCTe.BPLId = IIf(SubMain.IsMultiBranch, BPLId, 1)
            ' Must come before GetValidKey, which checks the key against Issuer.CNPJ.
            ConfigCTe.Issuer = IssuerController.GetIssuer(BPLId)

            Dim vVal As String = String.Format(QueryController.GetQuery("ConfigCTeController.GetConfigCTe.R"), ConfigCTe.BPLId.ToString)
            Dim oCompany As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim vRSt As SAPbobsCOM.Recordset = oCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            vRSt.DoQuery(vVal)

            If vRSt.EoF = False Then
                ConfigCTe.AmbienteCTe = vRSt.Fields.Item("U_AmbienteCTe").Value
                ConfigCTe.NumSerieCertDig = vRSt.Fields.Item("U_NumSerieCertDig").Value
                ConfigCTe.ChaveAddOn = vRSt.Fields.Item("U_ChaveAddOn").Value
                ' These two calls read ChaveAddOn, so they must stay after the line that sets it.
                ConfigCTe.ChaveAddOnValida = GetValidKey(ConfigCTe)
                ConfigCTe.DataValidadeChave = GetKeyValidationDate(ConfigCTe)
                ConfigCTe.MailHost = vRSt.Fields.Item("U_MailHost").Value
                ConfigCTe.Email = vRSt.Fields.Item("U_EMail").Value
                ConfigCTe.MailPort = vRSt.Fields.Item("U_MailPort").Value
                ConfigCTe.UserEmail = vRSt.Fields.Item("U_UserEMail").Value
                ConfigCTe.SenhaEmail = vRSt.Fields.Item("U_SenhaEmail").Value
                ' Overwrites the stored text with its decrypted form; GetEmailPass reads the value
                ' assigned on the line above.
                ConfigCTe.SenhaEmail = GetEmailPass(ConfigCTe)

                ConfigCTe.UsaSslNoEmail = vRSt.Fields.Item("U_UsaSslNoEmail").Value
                ConfigCTe.InicioOpe = vRSt.Fields.Item("U_InicioOpe").Value
                ConfigCTe.ModalPadrao = vRSt.Fields.Item("U_Modal").Value

                'CTe Controle Filial
                ConfigCTe.EnviaPDFPN = IIf(vRSt.Fields.Item("U_EnviaPDFPN").Value = "N", False, True)
                ConfigCTe.NomeCampoRepresentaCreditoPresumidoINV4 = vRSt.Fields.Item("U_FldInv4CredPres").Value
                ConfigCTe.DirDacte = vRSt.Fields.Item("U_DirDacte").Value
                ConfigCTe.DirCusDacte = vRSt.Fields.Item("U_DirDacteCus").Value
                ConfigCTe.DirCusDacteOS = vRSt.Fields.Item("U_DirDacteOSCus").Value
                ConfigCTe.DirCusCCe = vRSt.Fields.Item("U_DirCCeCus").Value
                ConfigCTe.EmailDescComplementar = vRSt.Fields.Item("U_EmailDsCpl").Value

                ConfigCTe.FusoHorario = vRSt.Fields.Item("U_Fuso").Value
                ConfigCTe.TelefonePN = GetPhone(vRSt.Fields.Item("U_TelefonePN").Value)
                ' Only "N" gives False for these flags; any other value, including an empty one,
                ' counts as True.
                ConfigCTe.SemValidar = IIf(vRSt.Fields.Item("U_SemValidar").Value = "N", False, True)
                ConfigCTe.EndPadraoPN = vRSt.Fields.Item("U_EndPadraoPN").Value
                ConfigCTe.VlCrgAverAut = IIf(vRSt.Fields.Item("U_VlCrgAverAut").Value = "N", False, True)
                ConfigCTe.ImpFedObs = IIf(vRSt.Fields.Item("U_ImpFedObs").Value = "N", False, True)
                ConfigCTe.VerCte = vRSt.Fields.Item("U_VersaoCte").Value
                ConfigCTe.VerCteOs = vRSt.Fields.Item("U_VersaoCteOs").Value
                ConfigCTe.SemExpeRece = IIf(vRSt.Fields.Item("U_SemExpeRece").Value = "N", False, True)

                ConfigCTe.SemRemetente = IIf(vRSt.Fields.Item("U_SemRemetente").Value = "N", False, True)
                ' Picks the system time zone whose StandardName equals U_CodigoFuso, otherwise the
                ' machine's own zone; if no zone matches, TimeZone is left Nothing.
                If Not IsDBNull(vRSt.Fields.Item("U_CodigoFuso").Value) AndAlso Not String.IsNullOrEmpty(vRSt.Fields.Item("U_CodigoFuso").Value) Then
                    ConfigCTe.TimeZone = TimeZoneInfo.GetSystemTimeZones().FirstOrDefault(Function(f) f.StandardName = vRSt.Fields.Item("U_CodigoFuso").Value)
                Else
                    ConfigCTe.TimeZone = TimeZoneInfo.GetSystemTimeZones().FirstOrDefault(Function(f) f.StandardName = TimeZone.CurrentTimeZone.StandardName)
                End If

            End If
            Return ConfigCTe
        End Function

        ''' <summary>
        ''' Maps the branch setting to a phone layout: "1" gives Ambos, "2" gives DDDNo1TelNo2, and
        ''' anything else, empty included, gives DDDNo2TelNo1.
        ''' </summary>
        Private Shared Function GetPhone(ByVal confPhone As String) As Norritec.CTe.Models.enBPPhoneConf

            Select Case confPhone
                Case "1"

                    Return Norritec.CTe.Models.enBPPhoneConf.Ambos

                Case "2"

                    Return Norritec.CTe.Models.enBPPhoneConf.DDDNo1TelNo2

                Case Else

                    Return Norritec.CTe.Models.enBPPhoneConf.DDDNo2TelNo1

            End Select
        End Function

#Region " Chave "

        ''' <summary>
        ''' The key is checked for the CTe key type and tied to the issuer's CNPJ.
        ''' </summary>
        Private Shared Function GetValidKey(ByVal ConfigCTe As Norritec.CTe.Models.ConfigCTeModel) As Boolean

            Return LicenseController.ValidKey(ConfigCTe.ChaveAddOn, ConfigCTe.Issuer.CNPJ, Norritec.CTe.Helpers.PasswordHelper.enKeyType.CTe)

        End Function

        ''' <summary>
        ''' The expiry date is taken from the key alone, without the CNPJ.
        ''' </summary>
        Private Shared Function GetKeyValidationDate(ByVal ConfigCTe As Norritec.CTe.Models.ConfigCTeModel) As DateTime

            Return LicenseController.GetKeyExpirationDate(ConfigCTe.ChaveAddOn, Norritec.CTe.Helpers.PasswordHelper.enKeyType.CTe)

        End Function

        ''' <summary>
        ''' Decrypts with a helper created for key type Nulo, unlike the license checks, which use
        ''' CTe.
        ''' </summary>
        Private Shared Function GetEmailPass(ByVal ConfigCTe As Norritec.CTe.Models.ConfigCTeModel) As String

            Dim PasswordHlpr As New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.Nulo)
            Return PasswordHlpr.DeCrypt(ConfigCTe.SenhaEmail)

        End Function

#End Region

#End Region

    End Class
End Namespace
