' Defines the schema for two SAP Business One user tables, one for consignee data and one for
' delivery-place data, both created as tables not bound to a user-defined object. Each
' Create_Fields method first requests its table through UserTableController.AddUserTableMD and
' only then adds columns, because every field's TableName points at that table. Every column is
' built on its own UserFieldsMD taken from the shared _Company connection, filled in inside a With
' block and passed to Helpers.UserFieldsMDHelper.AddIfNotExists. Both tables end with CardCode,
' DocEntry and ObjType columns that have the same names, types and sizes.
Imports TaxPlus.Core.Services

Namespace Controllers
Partial Public Class VersionController

#Region "LORLEZA_CTE_DEST"
    ''' <summary>
    ''' Builds the consignee table with 21 user fields in a fixed sequence: identifiers (CNPJ, CPF,
    ''' IE, ISUF), name and contacts, a full address down to country, then the business-partner
    ''' code, the locEntrega flag and the two document columns. Nothing is returned, and the results
    ''' of the table and field calls are not inspected here.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_DEST()
        ' One variable feeds both the table creation and every field's TableName, so a rename made
        ' here reaches the table and all its fields at once.
        Dim tableName As String = "LORLEZA_CTE_DEST"

        '---------------------------------------------------------------------------------------
        'Criando tabela
        '---------------------------------------------------------------------------------------
        UserTableController.AddUserTableMD(_Company, tableName, "Destinatário",
                                        SAPbobsCOM.BoUTBTableType.bott_NoObject)
        '---------------------------------------------------------------------------------------
        'Criando campos
        '---------------------------------------------------------------------------------------

        Dim oUserFieldsMD_CNPJ_DEST As SAPbobsCOM.UserFieldsMD
        ' GetBusinessObject returns a plain Object, and this assignment relies on VB's implicit
        ' conversion to UserFieldsMD. A new metadata object is requested for every field, so a
        ' property set for one field, such as locEntrega's DefaultValue, cannot carry over into
        ' the next.
        oUserFieldsMD_CNPJ_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CNPJ_DEST
            .TableName = tableName
            .Name = "CNPJ"
            .Description = "CNPJ"
            ' Alpha rather than numeric keeps leading zeros: a CNPJ beginning with 0 stored as a
            ' number would lose that digit and no longer have 14 characters.
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' A CNPJ has 14 digits and the size fits exactly those, so a punctuated value such as
            ' 12.345.678/0001-90, which is 18 characters, has to be stored without its dots, slash
            ' and hyphen.
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            ' The helper is called inside the With block after every property has been assigned,
            ' so it receives the fully configured object; moving the call above an assignment
            ' would hand over the field without that setting.
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CNPJ_DEST)
        End With

        Dim oUserFieldsMD_CPF_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_CPF_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CPF_DEST
            .TableName = tableName
            .Name = "CPF"
            .Description = "CPF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' A CPF has 11 digits; its punctuated form 123.456.789-01 is 14 characters and would
            ' exceed this size, so only the bare digits fit.
            .EditSize = 11
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CPF_DEST)
        End With

        Dim oUserFieldsMD_IE_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_IE_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_IE_DEST
            .TableName = tableName
            .Name = "IE"
            .Description = "Inscrição Estadual"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' IE gets the same 14-character alpha size as CNPJ, so any value of up to 14
            ' characters fits, letters included.
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_IE_DEST)
        End With

        Dim oUserFieldsMD_xNome_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xNome_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xNome_DEST
            .TableName = tableName
            .Name = "xNome"
            .Description = "Razão Social ou Nome"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xNome_DEST)
        End With

        Dim oUserFieldsMD_fone_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_fone_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_fone_DEST
            .TableName = tableName
            .Name = "fone"
            .Description = "Telefone"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Telephone is text capped at 14 characters, so digits together with a few separators
            ' fit, while a longer formatted number does not.
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_fone_DEST)
        End With


        Dim oUserFieldsMD_ISUF_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_ISUF_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_ISUF_DEST
            .TableName = tableName
            .Name = "ISUF"
            .Description = "Inscrição na SUFRAMA"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The SUFRAMA registration is capped at 9 characters, the shortest identifier in this
            ' table after UF.
            .EditSize = 9
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_ISUF_DEST)
        End With

        Dim oUserFieldsMD_email_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_email_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_email_DEST
            .TableName = tableName
            .Name = "email"
            .Description = "Endereço de email"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' E-mail shares the 60-character cap used for names and address parts; an address
            ' longer than 60 characters does not fit.
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_email_DEST)
        End With

        Dim oUserFieldsMD_xLgr_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xLgr_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xLgr_DEST
            .TableName = tableName
            .Name = "xLgr"
            .Description = "Logradouro"
            ' Street is the only memo field and sets no EditSize, so its length is not bound by
            ' the 60-character cap applied to the other address parts.
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xLgr_DEST)
        End With

        Dim oUserFieldsMD_nro_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_nro_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_nro_DEST
            .TableName = tableName
            .Name = "nro"
            .Description = "Número"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The house number is alpha with 60 characters rather than numeric, so values such as
            ' "12A" or "S/N" can be stored as they are.
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_nro_DEST)
        End With

        Dim oUserFieldsMD_xCpl_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xCpl_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xCpl_DEST
            .TableName = tableName
            .Name = "xCpl"
            .Description = "Complemento"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xCpl_DEST)
        End With

        Dim oUserFieldsMD_xBairro_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xBairro_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFieldsMD_xBairro_DEST
            .TableName = tableName
            .Name = "xBairro"
            .Description = "Bairro"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xBairro_DEST)
        End With

        Dim oUserFieldsMD_cMun_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_cMun_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_cMun_DEST
            .TableName = tableName
            .Name = "cMun"
            .Description = "Município (IBGE)"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The municipality code is kept as 7 characters of text, matching the seven-digit IBGE
            ' code while keeping any leading zeros.
            .EditSize = 7
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_cMun_DEST)
        End With

        Dim oUserFieldsMD_xMun_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xMun_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xMun_DEST
            .TableName = tableName
            .Name = "xMun"
            .Description = "Nome do município"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xMun_DEST)
        End With

        Dim oUserFieldsMD_CEP_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_CEP_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CEP_DEST
            .TableName = tableName
            .Name = "CEP"
            .Description = "CEP"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' CEP holds 8 characters, so a postal code written as 01310-100, which is 9
            ' characters, has to be stored without the hyphen as 01310100.
            .EditSize = 8
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CEP_DEST)
        End With


        Dim oUserFieldsMD_UF_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_UF_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_UF_DEST
            .TableName = tableName
            .Name = "UF"
            .Description = "Sigla da UF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' UF holds exactly two characters, the state abbreviation such as SP; a full state
            ' name would not fit.
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_UF_DEST)
        End With

        Dim oUserFieldsMD_cPais_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_cPais_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_cPais_DEST
            .TableName = tableName
            .Name = "cPais"
            .Description = "Código do país"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The country code is capped at 4 characters, while the country name beside it gets
            ' 60.
            .EditSize = 4
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_cPais_DEST)
        End With

        Dim oUserFieldsMD_xPais_DEST As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xPais_DEST = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xPais_DEST
            .TableName = tableName
            .Name = "xPais"
            .Description = "Nome do país"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xPais_DEST)
        End With

        ' CardCode stores a business-partner code as text of up to 30 characters; both tables give
        ' this column the same size.
        Dim oUserFieldsMD_CardCode As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_CardCode = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CardCode
            .TableName = tableName
            .Name = "CardCode"
            .Description = "Parceiro de négocio"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 30
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CardCode)
        End With

        Dim oUserFieldsMD_locEntrega As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_locEntrega = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_locEntrega
            .TableName = tableName
            .Name = "locEntrega"
            .Description = "Local de entrega"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The flag is a single character, so it can carry one code such as "0" or "1" and
            ' nothing longer.
            .EditSize = 1
            ' Because this field is mandatory, the default "0" gives rows that don't set the flag
            ' a value instead of leaving it empty.
            .DefaultValue = "0"
            ' locEntrega is the only mandatory field in either table; every other field here is
            ' created with tNO.
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_locEntrega)
        End With

        Dim oUserFieldsMD_DocEntry As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_DocEntry = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_DocEntry
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            ' DocEntry is numeric with EditSize 10, so it holds whole numbers of up to ten digits
            ' such as 4821, while ObjType below is alpha with 40 characters and keeps a document
            ' type as text even when it looks like a number.
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_DocEntry)
        End With

        Dim oUserFieldsMD_ObjType As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_ObjType = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_ObjType
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            ' ObjType is the last field added, after DocEntry; the two columns are read together
            ' by their descriptions, number and type of the document.
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_ObjType)
        End With

    End Sub
#End Region


#Region "LORLEZA_CTE_LOCENT"
    ''' <summary>
    ''' Creates the delivery-location table and its fields in the same way as LORLEZA_CTE_DEST. The
    ''' fields here use the same names, types and sizes as their counterparts there, but this table
    ''' has no IE, phone, SUFRAMA, e-mail, CEP or country fields and no locEntrega flag.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_LOCENT()
        ' As in the consignee method, one variable feeds both the table creation and every
        ' TableName below, so the table and its fields always share one name.
        Dim tableName As String = "LORLEZA_CTE_LOCENT"

        '---------------------------------------------------------------------------------------
        'Criando tabela
        '---------------------------------------------------------------------------------------
        UserTableController.AddUserTableMD(_Company, tableName, "Local de entrega",
                                        SAPbobsCOM.BoUTBTableType.bott_NoObject)
        '---------------------------------------------------------------------------------------
        'Criando campos
        '---------------------------------------------------------------------------------------

        Dim oUserFieldsMD_CNPJ_LOCENT As SAPbobsCOM.UserFieldsMD
        ' A separate UserFieldsMD is taken for each field here as well, so no setting from one
        ' field leaks into the next.
        oUserFieldsMD_CNPJ_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CNPJ_LOCENT
            .TableName = tableName
            .Name = "CNPJ"
            .Description = "CNPJ"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 14 characters again fit a CNPJ only without punctuation, so values must be stored as
            ' bare digits for both tables alike.
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CNPJ_LOCENT)
        End With

        Dim oUserFieldsMD_CPF_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_CPF_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CPF_LOCENT
            .TableName = tableName
            .Name = "CPF"
            .Description = "CPF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 11
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CPF_LOCENT)
        End With

        Dim oUserFieldsMD_xNome_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xNome_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xNome_LOCENT
            .TableName = tableName
            .Name = "xNome"
            .Description = "Razão Social ou Nome"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xNome_LOCENT)
        End With

        Dim oUserFieldsMD_xLgr_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xLgr_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xLgr_LOCENT
            .TableName = tableName
            .Name = "xLgr"
            .Description = "Logradouro"
            ' Street is a memo field without EditSize here too, unlike the other address parts,
            ' which are capped at 60 characters.
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xLgr_LOCENT)
        End With

        Dim oUserFieldsMD_nro_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_nro_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_nro_LOCENT
            .TableName = tableName
            .Name = "nro"
            .Description = "Número"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The number stays alpha with 60 characters, so entries such as "S/N" are accepted
            ' just as in the consignee table.
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_nro_LOCENT)
        End With

        Dim oUserFieldsMD_xCpl_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xCpl_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xCpl_LOCENT
            .TableName = tableName
            .Name = "xCpl"
            .Description = "Complemento"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xCpl_LOCENT)
        End With

        Dim oUserFieldsMD_xBairro_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xBairro_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFieldsMD_xBairro_LOCENT
            .TableName = tableName
            .Name = "xBairro"
            .Description = "Bairro"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xBairro_LOCENT)
        End With

        Dim oUserFieldsMD_cMun_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_cMun_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_cMun_LOCENT
            .TableName = tableName
            .Name = "cMun"
            .Description = "Município (IBGE)"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The municipality code keeps the 7-character text size, so a code copied from the
            ' consignee table fits unchanged.
            .EditSize = 7
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_cMun_LOCENT)
        End With

        Dim oUserFieldsMD_xMun_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_xMun_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_xMun_LOCENT
            .TableName = tableName
            .Name = "xMun"
            .Description = "Nome do município"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_xMun_LOCENT)
        End With

        Dim oUserFieldsMD_UF_LOCENT As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_UF_LOCENT = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_UF_LOCENT
            .TableName = tableName
            .Name = "UF"
            ' Only the description differs from the consignee table's "Sigla da UF"; the column
            ' name UF and its two-character size are the same, so a value copied across still
            ' fits.
            .Description = "UF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_UF_LOCENT)
        End With

        Dim oUserFieldsMD_CardCode As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_CardCode = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_CardCode
            .TableName = tableName
            .Name = "CardCode"
            ' With the same 30-character size as the consignee table's CardCode, a partner code
            ' that fits one table fits the other.
            .Description = "Parceiro de negócio"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 30
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_CardCode)
        End With

        Dim oUserFieldsMD_DocEntry As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_DocEntry = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_DocEntry
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            ' DocEntry is numeric with size 10 here as in the consignee table, so both tables
            ' store the same document number in the same form.
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_DocEntry)
        End With

        Dim oUserFieldsMD_ObjType As SAPbobsCOM.UserFieldsMD
        oUserFieldsMD_ObjType = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With oUserFieldsMD_ObjType
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            ' ObjType closes the method; this table ends up with 13 user fields, against 21 in the
            ' consignee table.
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD_ObjType)
        End With

    End Sub
#End Region

End Class
End Namespace
