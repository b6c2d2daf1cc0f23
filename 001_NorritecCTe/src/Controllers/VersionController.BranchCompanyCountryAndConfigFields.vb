Imports System.Security.Principal
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports SAPbobsCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Builds six text fields on OBPL: LORLEZA_DDD, LORLEZA_Phone, LORLEZA_EMail, LORLEZA_RS,
    ''' LORLEZA_RNTRC and LORLEZA_COTM. Each one goes through the same steps: take a new metadata
    ''' object from _Company, set the table, name, description, type, size and mandatory flag, then
    ''' pass it to UserFieldsMDHelper.AddIfNotExists. Only LORLEZA_RS is mandatory and has a default
    ''' and a list of valid values; the other five are optional and have neither. When
    ''' UsesMultiBranch() returns False, the method ends without touching OBPL at all.
    ''' </summary>
    Private Sub Create_Fields_OBPL()

        ' Branch fields are created only when the company uses multiple branches. The
        ' company-level RNTRC and COTM fields in Create_Fields_OADM are created either way.
        If CompanyController.UsesMultiBranch() Then

            Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD
            ' A fresh metadata object is taken for each field, so the name, size and valid values
            ' set for one field never carry over to the next.
            oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            ' Each field in this method sets TableName to OBPL on its own object. To move one
            ' field to another table, change only that field's TableName line; nothing is
            ' inherited from the objects above it.
            oUserFieldsMD.TableName = "OBPL"
            ' The API prefixes user field names with U_, so code reading this column must use
            ' U_LORLEZA_DDD.
            oUserFieldsMD.Name = "LORLEZA_DDD"
            oUserFieldsMD.Description = "DDD"
            oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' EditSize caps the stored text at 2 characters, so an entry of 3 or more characters
            ' does not fit this column.
            oUserFieldsMD.EditSize = 2
            ' The field is optional and has no DefaultValue, so branch rows hold nothing in this
            ' column until a value is entered.
            oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            ' Every property must be set before this call, because the object is passed on as it
            ' stands at this point. Anything assigned to oUserFieldsMD afterwards would not be
            ' part of what was passed.
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

            Dim oUserFieldsMD02 As SAPbobsCOM.UserFieldsMD
            oUserFieldsMD02 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            oUserFieldsMD02.TableName = "OBPL"
            oUserFieldsMD02.Name = "LORLEZA_Phone"
            oUserFieldsMD02.Description = "Telefone"
            oUserFieldsMD02.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The column is text, so any spaces, dashes or brackets typed with the number count
            ' toward the 20-character limit along with the digits.
            oUserFieldsMD02.EditSize = 20
            oUserFieldsMD02.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD02)

            Dim oUserFieldsMD03 As SAPbobsCOM.UserFieldsMD
            oUserFieldsMD03 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            oUserFieldsMD03.TableName = "OBPL"
            oUserFieldsMD03.Name = "LORLEZA_EMail"
            oUserFieldsMD03.Description = "E-Mail"
            oUserFieldsMD03.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' This column allows 150 characters, while the e-mail fields in LORLEZA_CTE_CONFIG
            ' allow 254. An address that fits there can still be too long for this branch column.
            oUserFieldsMD03.EditSize = 150
            oUserFieldsMD03.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD03)

            Dim oUserFieldsMD06 As SAPbobsCOM.UserFieldsMD
            oUserFieldsMD06 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            oUserFieldsMD06.TableName = "OBPL"
            oUserFieldsMD06.Name = "LORLEZA_RS"
            oUserFieldsMD06.Description = "Extrair razão social de"
            oUserFieldsMD06.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' One character is enough because both listed codes, "1" and "2", are single
            ' characters. A two-character code added to the list would also need EditSize raised
            ' to at least 2.
            oUserFieldsMD06.EditSize = 1
            ' This mandatory field gets a default, and the default is one of the values listed
            ' below: "1" selects BPLName.
            oUserFieldsMD06.DefaultValue = "1"
            oUserFieldsMD06.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

            ' Each ValidValues.Add() stores the pair just set and opens a blank entry for the next
            ' one. That is why the last pair, "2", is written without its own Add().
            oUserFieldsMD06.ValidValues.Value = "1"
            oUserFieldsMD06.ValidValues.Description = "BPLName"
            oUserFieldsMD06.ValidValues.Add()

            oUserFieldsMD06.ValidValues.Value = "2"
            oUserFieldsMD06.ValidValues.Description = "AliasName"
            ' The valid values list, the default and the mandatory flag all travel in this one
            ' object, so they reach the helper together with the field definition itself.
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD06)

            Dim oUserFieldsMD07 As SAPbobsCOM.UserFieldsMD
            oUserFieldsMD07 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            oUserFieldsMD07.TableName = "OBPL"
            ' Create_Fields_OADM defines LORLEZA_RNTRC and LORLEZA_COTM on OADM with the same
            ' description, type and EditSize of 20. A value that fits the company column therefore
            ' also fits the branch one, so keep the two sizes in step when changing either.
            oUserFieldsMD07.Name = "LORLEZA_RNTRC"
            oUserFieldsMD07.Description = "Nº RNTRC"
            oUserFieldsMD07.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldsMD07.EditSize = 20
            oUserFieldsMD07.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD07)

            Dim oUserFieldsMD08 As SAPbobsCOM.UserFieldsMD
            oUserFieldsMD08 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            oUserFieldsMD08.TableName = "OBPL"
            oUserFieldsMD08.Name = "LORLEZA_COTM"
            oUserFieldsMD08.Description = "Nº COTM"
            oUserFieldsMD08.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldsMD08.EditSize = 20
            oUserFieldsMD08.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD08)

        End If

    End Sub

    ''' <summary>
    ''' Adds LORLEZA_RNTRC and LORLEZA_COTM to OADM as optional 20-character text fields. The
    ''' variable names oUserFieldsMD07 and oUserFieldsMD08 repeat those in Create_Fields_OBPL, but
    ''' they are locals of each method, so no object is shared between the two.
    ''' </summary>
    Private Sub Create_Fields_OADM()

        Dim oUserFieldsMD07 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD07 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD07.TableName = "OADM"
        ' These names match the ones on OBPL. User field names only need to be unique within their
        ' own table, so both sets can exist.
        oUserFieldsMD07.Name = "LORLEZA_RNTRC"
        oUserFieldsMD07.Description = "Nº RNTRC"
        oUserFieldsMD07.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD07.EditSize = 20
        oUserFieldsMD07.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD07)

        Dim oUserFieldsMD08 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD08 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD08.TableName = "OADM"
        oUserFieldsMD08.Name = "LORLEZA_COTM"
        oUserFieldsMD08.Description = "Nº COTM"
        oUserFieldsMD08.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD08.EditSize = 20
        oUserFieldsMD08.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD08)

    End Sub

    ''' <summary>
    ''' Adds one optional text field, LORLEZA_BACEN, to OCRY. It runs with no condition and does not
    ''' depend on the branch, company or configuration methods, so it can run before or after them.
    ''' </summary>
    Private Sub Create_Fields_OCRY()

        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = "OCRY"
        oUserFieldsMD.Name = "LORLEZA_BACEN"
        oUserFieldsMD.Description = "Código BACEN"
        ' Because the field is db_Alpha rather than db_Numeric, a code written with a leading zero
        ' keeps it. EditSize below then limits the code to 4 characters, so "12345" would not fit.
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 4
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

    End Sub

    ''' <summary>
    ''' Creates the LORLEZA_CTE_CONFIG table and then defines its 17 fields in sequence, each on a
    ''' new metadata object. Four of them, AmbienteCTe, Modal, UsaSslNoEmail and EnviaPDFPN, are
    ''' mandatory, and each has a default that also appears in its own valid values list. MailPort
    ''' is the only optional field with a default. The text fields use EditSize 1, 2 or 254, the
    ''' numeric ones use 10, and the two memo fields and the date field set no size.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG()

        ' One variable feeds both the table creation and every TableName below, so renaming the
        ' table here renames it everywhere in this method at once.
        Dim sTable As String = "LORLEZA_CTE_CONFIG"

        ' The table must exist before any field below names it, so this call has to stay ahead of
        ' the first field.
        UserTableController.AddUserTableMD(_Company, sTable,
                                          "Parametrização do CT-e",
                                           BoUTBTableType.bott_NoObject)

        ' The table was created above as bott_NoObject, so it is not linked to a user-defined
        ' object, and the fields below are added to it directly.
        Dim oUserFieldsMD01 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD01 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD01.TableName = sTable
        oUserFieldsMD01.Name = "AmbienteCTe"
        oUserFieldsMD01.Description = "Ambiente NFe"
        oUserFieldsMD01.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD01.EditSize = 1
        oUserFieldsMD01.DefaultValue = "2"

        ' "2" is also the default, so a new configuration row starts with that environment until
        ' it is changed. Because the field is mandatory, the default must stay one of the listed
        ' values.
        oUserFieldsMD01.ValidValues.Description = "Produção"
        ' Here Description is set before Value, the reverse of the order in the OBPL list. Either
        ' order works as long as both are assigned before Add() stores the entry.
        oUserFieldsMD01.ValidValues.Value = "1"
        oUserFieldsMD01.ValidValues.Add()

        oUserFieldsMD01.ValidValues.Description = "Homologação"
        oUserFieldsMD01.ValidValues.Value = "2"

        ' For this field Mandatory is set after the list, while Modal sets it before. The order is
        ' free, because the settings only take effect when the object is passed on below.
        oUserFieldsMD01.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD01)

        Dim oUserFieldsMD01Modal As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD01Modal = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD01Modal.TableName = sTable
        oUserFieldsMD01Modal.Name = "Modal"
        oUserFieldsMD01Modal.Description = "Modal Padrão"
        oUserFieldsMD01Modal.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD01Modal.EditSize = 2
        ' The codes keep their leading zero, from "01" to "06". That is why the field is
        ' alphanumeric with EditSize 2 rather than numeric. "01" is both the default and the first
        ' listed value.
        oUserFieldsMD01Modal.DefaultValue = "01"
        oUserFieldsMD01Modal.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

        oUserFieldsMD01Modal.ValidValues.Description = "Rodoviário"
        oUserFieldsMD01Modal.ValidValues.Value = "01"
        oUserFieldsMD01Modal.ValidValues.Add()

        oUserFieldsMD01Modal.ValidValues.Description = "Aéreo"
        oUserFieldsMD01Modal.ValidValues.Value = "02"
        oUserFieldsMD01Modal.ValidValues.Add()

        oUserFieldsMD01Modal.ValidValues.Description = "Aquaviário"
        oUserFieldsMD01Modal.ValidValues.Value = "03"
        oUserFieldsMD01Modal.ValidValues.Add()

        oUserFieldsMD01Modal.ValidValues.Description = "Ferroviário"
        oUserFieldsMD01Modal.ValidValues.Value = "04"
        oUserFieldsMD01Modal.ValidValues.Add()

        oUserFieldsMD01Modal.ValidValues.Description = "Dutoviário"
        oUserFieldsMD01Modal.ValidValues.Value = "05"
        oUserFieldsMD01Modal.ValidValues.Add()

        ' Five Add() calls store "01" to "05". "06" is still the current entry when the object is
        ' passed on, which gives six valid values in all.
        oUserFieldsMD01Modal.ValidValues.Description = "Multimodal"
        oUserFieldsMD01Modal.ValidValues.Value = "06"

        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD01Modal)

        Dim oUserFieldsMD02 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD02 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD02.TableName = sTable
        oUserFieldsMD02.Name = "NumSerieCertDig"
        oUserFieldsMD02.Description = "Núm Série Cert Dig do Emitente"
        oUserFieldsMD02.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' 254 is the largest EditSize an alphanumeric user field takes, so this field and the
        ' other 254-character ones are at the limit. Longer content would need a memo type, as
        ' ChaveAddOn uses.
        oUserFieldsMD02.EditSize = 254
        oUserFieldsMD02.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD02)

        Dim oUserFieldsMD03 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD03 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD03.TableName = sTable
        oUserFieldsMD03.Name = "ChaveAddOn"
        oUserFieldsMD03.Description = "Licença chave do AddOn"
        ' Memo fields are given no EditSize here, unlike the alphanumeric fields around them.
        oUserFieldsMD03.Type = SAPbobsCOM.BoFieldTypes.db_Memo
        oUserFieldsMD03.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD03)

        Dim oUserFieldsMD05 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD05 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD05.TableName = sTable
        oUserFieldsMD05.Name = "MailHost"
        oUserFieldsMD05.Description = "SMTP para envio de E-Mails"
        oUserFieldsMD05.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD05.EditSize = 254
        oUserFieldsMD05.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD05)

        Dim oUserFieldsMD06 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD06 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD06.TableName = sTable
        oUserFieldsMD06.Name = "MailPort"
        oUserFieldsMD06.Description = "Porta do SMTP"
        oUserFieldsMD06.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD06.EditSize = 10
        ' DefaultValue takes a string even for a numeric field, hence CStr. The value 25 fits
        ' within EditSize 10.
        oUserFieldsMD06.DefaultValue = CStr(25)
        ' The field is optional but has a default, so new rows start with 25. MailPort has no
        ' valid values list, so any whole number that fits EditSize 10 can replace it.
        oUserFieldsMD06.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD06)

        Dim oUserFieldsMD07 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD07 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD07.TableName = sTable
        oUserFieldsMD07.Name = "EMail"
        oUserFieldsMD07.Description = "E-mail para envio de NF-e's"
        oUserFieldsMD07.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Like MailHost, this address field is at the 254-character limit, which is larger than
        ' the 150 given to LORLEZA_EMail on OBPL.
        oUserFieldsMD07.EditSize = 254
        oUserFieldsMD07.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD07)

        Dim oUserFieldsMD08 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD08 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD08.TableName = sTable
        oUserFieldsMD08.Name = "UserEMail"
        oUserFieldsMD08.Description = "Usuário do E-mail"
        oUserFieldsMD08.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD08.EditSize = 254
        oUserFieldsMD08.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        oUserFieldsMD08.Add()

        Dim oUserFieldsMD09 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD09 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD09.TableName = sTable
        oUserFieldsMD09.Name = "SenhaEmail"
        oUserFieldsMD09.Description = "Senha do e-mail"
        oUserFieldsMD09.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD09.EditSize = 254
        oUserFieldsMD09.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD09)

        Dim oUserFieldsMD11 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD11 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD11.TableName = sTable
        oUserFieldsMD11.Name = "UsaSslNoEmail"
        oUserFieldsMD11.Description = "Usa SSL/TSL no e-mail"
        oUserFieldsMD11.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD11.EditSize = 1
        ' "N" is listed among the valid values below, which the mandatory default requires. If
        ' that value is removed, the default no longer matches.
        oUserFieldsMD11.DefaultValue = "N"
        oUserFieldsMD11.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

        oUserFieldsMD11.ValidValues.Description = "Sim"
        oUserFieldsMD11.ValidValues.Value = "Y"
        oUserFieldsMD11.ValidValues.Add()
        oUserFieldsMD11.ValidValues.Description = "Não"
        oUserFieldsMD11.ValidValues.Value = "N"
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD11)

        Dim oUserFieldsMD13inicioop As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD13inicioop = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD13inicioop.TableName = sTable
        oUserFieldsMD13inicioop.Name = "InicioOpe"
        oUserFieldsMD13inicioop.Description = "Data de inicio dos envios"
        ' Date fields take no EditSize.
        oUserFieldsMD13inicioop.Type = SAPbobsCOM.BoFieldTypes.db_Date
        oUserFieldsMD13inicioop.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        ' The field is optional and has no default, so this date stays empty in new rows until one
        ' is entered.
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD13inicioop)

        Dim oUserFieldsMD13 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD13 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD13.TableName = sTable
        oUserFieldsMD13.Name = "EnviaPDFPN"
        oUserFieldsMD13.Description = "Envia PDF PN"
        oUserFieldsMD13.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD13.EditSize = 1
        ' As with the SSL flag, the default "N" must stay in the list of valid values below.
        oUserFieldsMD13.DefaultValue = "N"
        oUserFieldsMD13.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

        ' This is the same Y/N pair as UsaSslNoEmail, with a single Add() between the entries,
        ' giving two valid values. The default "N" set above is the second of them.
        oUserFieldsMD13.ValidValues.Description = "Sim"
        oUserFieldsMD13.ValidValues.Value = "Y"
        oUserFieldsMD13.ValidValues.Add()
        oUserFieldsMD13.ValidValues.Description = "Não"
        oUserFieldsMD13.ValidValues.Value = "N"
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD13)

        Dim oUserFieldsMD15 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD15 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD15.TableName = sTable
        ' The field is free text up to 254 characters with no list of valid values, so nothing in
        ' this definition limits what is entered beyond its length.
        oUserFieldsMD15.Name = "FldInv4CredPres"
        oUserFieldsMD15.Description = "Nome campo inv4 p/créd. pres"
        oUserFieldsMD15.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD15.EditSize = 254
        oUserFieldsMD15.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD15)

        Dim oUserFieldsMD16 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD16 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD16.TableName = sTable
        oUserFieldsMD16.Name = "DirDacte"
        oUserFieldsMD16.Description = "Diretório DACT-e"
        oUserFieldsMD16.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' DirDacte and DirDacteCus both hold paths as 254-character text, so a full path longer
        ' than 254 characters cannot be stored in either.
        oUserFieldsMD16.EditSize = 254
        oUserFieldsMD16.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD16)

        Dim oUserFieldsMD17 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD17 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD17.TableName = sTable
        oUserFieldsMD17.Name = "DirDacteCus"
        oUserFieldsMD17.Description = "Diretório customização DACT-e"
        oUserFieldsMD17.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD17.EditSize = 254
        oUserFieldsMD17.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD17)

        Dim oUserFieldsMD19 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD19 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD19.TableName = sTable
        oUserFieldsMD19.Name = "EmailDsCpl"
        oUserFieldsMD19.Description = "Descrição complementar e-mail"
        ' This is a memo field, like ChaveAddOn, so the complementary e-mail text is not held to
        ' the 254-character limit of the alphanumeric fields and no EditSize is set.
        oUserFieldsMD19.Type = SAPbobsCOM.BoFieldTypes.db_Memo
        oUserFieldsMD19.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD19)

        Dim oUserFieldsMD20 As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD20 = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD20.TableName = sTable
        oUserFieldsMD20.Name = "Fuso"
        oUserFieldsMD20.Description = "Fuso hr para datas de emissão"
        ' db_Numeric stores whole numbers, so a value such as 3 fits but 3.5 cannot be stored.
        ' There is no default and no valid values list, so the column starts empty and accepts any
        ' whole number within EditSize 10.
        oUserFieldsMD20.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD20.EditSize = 10
        oUserFieldsMD20.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD20)

    End Sub

End Class
End Namespace
