' Defines two user tables in an SAP Business One company through the DI API: one holding sender
' data and one holding pickup-place data, each with an address, identifiers, a business partner
' code and a document entry/type pair. Each private method first registers its table through
' UserTableController.AddUserTableMD. It then builds every column the same way: it requests a new
' UserFieldsMD from the shared _Company, sets its name, label, type, size and mandatory flag, and
' passes it to UserFieldsMDHelper.AddIfNotExists. Neither method returns or checks a result, so
' how failures surface depends on those two helpers.
Imports SAPbobsCOM

Namespace Controllers
Partial Public Class VersionController

#Region "Create_Fields_"

    ''' <summary>
    ''' Creates the no-object user table LORLEZA_CTE_REM and then adds its fields. The table is
    ''' registered first because each field names it through TableName.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_REM()

        ' Every field below takes this value as TableName, so changing it here moves all of them
        ' together. SAP Business One shows a user table with an @ prefix and each user field as a
        ' U_ column, for example @LORLEZA_CTE_REM.U_CNPJ.
        Dim Tabela As String = "LORLEZA_CTE_REM"

        ' The third argument is the table description shown in the client. bott_NoObject registers
        ' a plain user table that is not linked to a user-defined object.
        UserTableController.AddUserTableMD(_Company, Tabela, "Remetente", BoUTBTableType.bott_NoObject)

        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD

        ' A new descriptor is requested for each field rather than reusing one. With a reused
        ' descriptor, the DefaultValue set for locColeta further down would carry over to
        ' CardCode, DocEntry and ObjType.
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CNPJ"
        oUserFieldsMD.Description = "CNPJ"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 14 characters fit the 14 digits of a CNPJ written without punctuation. The punctuated
        ' form has 18 characters and would not fit.
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)


        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CPF"
        oUserFieldsMD.Description = "CPF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 11 characters fit the 11 digits of a CPF without punctuation. The punctuated form needs
        ' 14.
        oUserFieldsMD.EditSize = 11
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "IE"
        oUserFieldsMD.Description = "Inscrição Estadual"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The state registration gets the same 14 characters as the CNPJ.
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xNome"
        oUserFieldsMD.Description = "Razão social ou nome"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' Names and trade names are capped at 60 characters, like most free-text fields in both
        ' tables.
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xFant"
        oUserFieldsMD.Description = "Nome fantasia"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "fone"
        oUserFieldsMD.Description = "Telefone"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The phone number is stored as text, so leading zeros and any separators are kept within
        ' the 14 characters.
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "email"
        oUserFieldsMD.Description = "Endereço de email"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xLgr"
        oUserFieldsMD.Description = "Logradouro"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' This table stores the street as fixed-length text of 254 characters. LORLEZA_CTE_LOCCOLETA
        ' stores the field of the same name as memo. Code that reads both tables should not assume
        ' one column type.
        oUserFieldsMD.EditSize = 254
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)


        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "nro"
        oUserFieldsMD.Description = "Número"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The number is text of 60 characters, not numeric, so house numbers that contain letters
        ' or symbols also fit.
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xCpl"
        oUserFieldsMD.Description = "Complemento"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xBairro"
        oUserFieldsMD.Description = "Bairro"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "cMun"
        oUserFieldsMD.Description = "Município (IBGE)"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 7 characters match the length of an IBGE municipality code. The code is text, so it
        ' keeps its exact digits, and the readable name is stored separately in xMun.
        oUserFieldsMD.EditSize = 7
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xMun"
        oUserFieldsMD.Description = "Nome do município"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CEP"
        oUserFieldsMD.Description = "CEP"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 8 characters fit a CEP without its hyphen. As text, a CEP that starts with 0 keeps all 8
        ' characters, whereas a numeric column would reduce it to 7 digits.
        oUserFieldsMD.EditSize = 8
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "UF"
        oUserFieldsMD.Description = "UF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The state is held as its 2-letter abbreviation.
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "cPais"
        oUserFieldsMD.Description = "Código do país (BACEN)"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The country code is 4 characters of text, so a code with a leading zero keeps its full
        ' width.
        oUserFieldsMD.EditSize = 4
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xPais"
        oUserFieldsMD.Description = "Nome do país"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "locColeta"
        oUserFieldsMD.Description = "Local de coleta"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' This one-character field is the only mandatory field in the table.
        oUserFieldsMD.EditSize = 1
        ' The default is required by the mandatory setting below. It also gives every row that
        ' does not set the field the value "0".
        oUserFieldsMD.DefaultValue = "0"
        oUserFieldsMD.Mandatory = BoYesNoEnum.tYES
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CardCode"
        oUserFieldsMD.Description = "Parceiro de negócio"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 30
        ' Optional, because a mandatory field needs a default and no business partner code fits as one.
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "DocEntry"
        oUserFieldsMD.Description = "Numerador NF"
        ' DocEntry is the only numeric field in this table, limited to 10 digits. ObjType, its
        ' partner, is text.
        oUserFieldsMD.Type = BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "ObjType"
        oUserFieldsMD.Description = "Tipo NF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' The object type is text of up to 40 characters, not a number.
        oUserFieldsMD.EditSize = 40
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

    End Sub

    ''' <summary>
    ''' Creates the no-object user table LORLEZA_CTE_LOCCOLETA and its fields. It shares field names and
    ''' sizes with LORLEZA_CTE_REM, except that IE, xFant, fone, email, CEP, cPais, xPais and locColeta
    ''' are absent and xLgr is memo.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_LOCCOLETA()

        ' Same naming rule as above: the table appears as @LORLEZA_CTE_LOCCOLETA and its fields as
        ' U_ columns.
        Dim Tabela As String = "LORLEZA_CTE_LOCCOLETA"

        ' Registered with the same no-object type as the sender table before any field refers to
        ' it.
        UserTableController.AddUserTableMD(_Company, Tabela, "Local de coleta", BoUTBTableType.bott_NoObject)

        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD

        ' Again a new descriptor for each field. No field in this method sets DefaultValue, so
        ' every field keeps the descriptor defaults apart from what is set explicitly.
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CNPJ"
        oUserFieldsMD.Description = "CNPJ"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)


        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CPF"
        oUserFieldsMD.Description = "CPF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' Same 11-character CPF width as in the sender table.
        oUserFieldsMD.EditSize = 11
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xNome"
        ' Only the label's capitalisation differs from the sender table. The column name xNome and
        ' its size of 60 are the same, so code can treat both columns alike.
        oUserFieldsMD.Description = "Razão Social ou Nome"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xLgr"
        oUserFieldsMD.Description = "Logradouro"
        ' A memo field takes no EditSize, so none is set. The street has no length limit here,
        ' unlike the 254 characters in LORLEZA_CTE_REM.
        oUserFieldsMD.Type = BoFieldTypes.db_Memo
        ' Unlike in the sender table, no field in this table is mandatory.
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "nro"
        oUserFieldsMD.Description = "Número"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xCpl"
        oUserFieldsMD.Description = "Complemento"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xBairro"
        oUserFieldsMD.Description = "Bairro"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "cMun"
        oUserFieldsMD.Description = "Município (IBGE)"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 7-character IBGE municipality code as text, matching the sender table.
        oUserFieldsMD.EditSize = 7
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "xMun"
        oUserFieldsMD.Description = "Nome do município"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "UF"
        oUserFieldsMD.Description = "UF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 2-letter state abbreviation, as in the sender table.
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "CardCode"
        oUserFieldsMD.Description = "Parceiro de negócio"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 30
        ' Optional, because a mandatory field needs a default and no business partner code fits as one.
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "DocEntry"
        oUserFieldsMD.Description = "Numerador NF"
        ' Paired with ObjType, as in LORLEZA_CTE_REM, to identify the linked invoice.
        oUserFieldsMD.Type = BoFieldTypes.db_Numeric
        ' Same 10-digit numeric width as the sender table's DocEntry, so a value copied between
        ' the two tables always fits.
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        oUserFieldsMD.TableName = Tabela
        oUserFieldsMD.Name = "ObjType"
        oUserFieldsMD.Description = "Tipo NF"
        oUserFieldsMD.Type = BoFieldTypes.db_Alpha
        ' 40 characters of text, matching ObjType in the sender table.
        oUserFieldsMD.EditSize = 40
        oUserFieldsMD.Mandatory = BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

    End Sub

#End Region


End Class
End Namespace
