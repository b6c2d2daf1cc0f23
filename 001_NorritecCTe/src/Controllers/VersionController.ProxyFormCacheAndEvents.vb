' Registers SAP Business One user-defined tables and fields through the DI API, and declares the
' progress-bar events and delegate types of this part of the version controller. Each field
' follows the same steps: get a new UserFieldsMD from _Company, set its table, name, type and
' size, then pass it to UserFieldsMDHelper.AddIfNotExists. The proxy and form-cache routines first
' create their user table with UserTableController.AddUserTableMD, so the table exists before any
' field points at it. The configuration routine adds one validated Y/N field to
' LORLEZA_CTE_CONFIG, and that table must already exist.
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports MessagingToolkit.QRCode.Codec
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Handlers receive a message, the current value and a maximum, in the shape of the delegate
    ''' declared at the end of the class.
    ''' </summary>
    Public Event OnSetProgressBarMsg As OnSetProgressBarMsgEventHandler
    ''' <summary>
    ''' Handlers take no arguments, so subscribers get no detail about why the bar closes.
    ''' </summary>
    Public Event OnCloseProgressBar As OnCloseProgressBarEventHandler

    ''' <summary>
    ''' Adds the Y/N flag SemRemetente to LORLEZA_CTE_CONFIG. It is mandatory, and its default "N" is
    ''' one of its two allowed values.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_11()
        Dim tableCteConfig As String = "LORLEZA_CTE_CONFIG"
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD
        ' A new metadata object is requested for this one field, so no property set for another
        ' field can carry over.
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFieldsMD
            .TableName = tableCteConfig
            .Name = "SemRemetente"
            .Description = "Padrão sem Remetente"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 1
            .DefaultValue = "N"
            ' ValidValues starts with one empty row, which takes Y/Sim. Add then appends a second
            ' row for N/Não, so no Add is needed after the last pair.
            .ValidValues.Description = "Sim"
            .ValidValues.Value = "Y"
            .ValidValues.Add()
            .ValidValues.Description = "Não"
            .ValidValues.Value = "N"
            ' Because the field is mandatory, the default "N" supplies a value for rows that do
            ' not set it. That is why the default has to be one of the two valid values.
            .Mandatory = BoYesNoEnum.tYES
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)
        End With
    End Sub


    Private Sub AddUTB_LORLEZA_PROXY()
        Dim TableName As String = "LORLEZA_PROXY"
        ' bott_NoObject makes a plain table with no business object attached. The fields below
        ' name this table, so they can only be added after this call.
        UserTableController.AddUserTableMD(_Company, TableName, "Configurações de Proxy", BoUTBTableType.bott_NoObject)

        ' Each of the four proxy fields gets its own UserFieldsMD instance, rather than one object
        ' being reused for all of them.
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD = Nothing
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD
            .TableName = TableName
            .Name = "ServerNameOrIP"
            .Description = "Server or IP"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 254 is the largest size an alphanumeric user field can have, so host names and
            ' addresses up to that length fit.
            .EditSize = 254
            ' The server name or IP is the only proxy setting that must be filled in, though the
            ' field is not marked mandatory because it has no default. User, Password and Port
            ' may stay empty.
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)
        End With

        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = Nothing
        oUserFieldsMD1 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD1
            .TableName = TableName
            .Name = "User"
            .Description = "User"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)
        End With

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = Nothing
        oUserFieldsMD2 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD2
            .TableName = TableName
            .Name = "Password"
            .Description = "Password"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)
        End With

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = Nothing
        oUserFieldsMD3 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD3
            .TableName = TableName
            .Name = "Port"
            .Description = "Porta"
            ' As a numeric field with ten digits, it holds any TCP port up to 65535 with room to
            ' spare.
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)
        End With

    End Sub

    ''' <summary>
    ''' Tabela de cache de formulários para otimizar o carregamento
    ''' de arquivos xml.
    ''' </summary>
    Private Sub Create_LORLEZA_FRM_CACHE()
        Dim TableName As String = "LORLEZA_FRM_CACHE"
        ' This is created the same way as the proxy table, as a plain table created before its six
        ' fields.
        UserTableController.AddUserTableMD(_Company, TableName, "Cache de formulários", BoUTBTableType.bott_NoObject)

        ' Form name, parent namespace and version are filled in for every cached layout.
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD
            .TableName = TableName
            .Name = "FormName"
            .Description = "Nome"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)
        End With

        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD1
            .TableName = TableName
            .Name = "Namespace"
            .Description = "Pai"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)
        End With

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD2
            .TableName = TableName
            .Name = "Version"
            .Description = "Versão"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)
        End With

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD3
            .TableName = TableName
            .Name = "Xml"
            .Description = "Xml"
            ' Of the three memo fields, only Xml is always filled in; Xml2 and Xml3 may be left empty.
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)
        End With

        Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD4
            .TableName = TableName
            .Name = "Xml2"
            .Description = "Xml2"
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)
        End With

        Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD5
            .TableName = TableName
            .Name = "Xml3"
            .Description = "Xml3"
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)
        End With

    End Sub

    ''' <summary>
    ''' The current value is an Integer while the maximum is a Decimal, so a handler that compares
    ''' or divides them mixes the two types.
    ''' </summary>
    Public Delegate Sub OnSetProgressBarMsgEventHandler(ByVal Msg As String, ByVal ProgressBarCurrentValue As Integer, ByVal MaxValue As Decimal)
    Public Delegate Sub OnCloseProgressBarEventHandler()
    ''' <summary>
    ''' No event in this part of the class uses this delegate or the one after it.
    ''' </summary>
    Public Delegate Sub OnFinishUpdateEventHandler()
    Public Delegate Sub OnRestartingEventHandler(ByVal Msg As String)
End Class
End Namespace
