' Defines the storage for receiver data: it creates the user table LORLEZA_CTE_RECEB and then
' attaches nineteen optional fields to it through the SAP Business One DI API. Each field follows
' the same pattern: a fresh UserFieldsMD is taken from _Company, filled in, and passed to
' UserFieldsMDHelper.AddIfNotExists. The table is registered before any field because every field
' names it in TableName. The method relies on the shared _Company connection of the partial
' VersionController class.
Imports Norritec.CTe.Helpers
Imports SAPbobsCOM
Namespace Controllers
Partial Public Class VersionController


    ''' <summary>
    ''' Fields are created in a fixed sequence below, so any new field is added by repeating the
    ''' same block of settings and passing it to AddIfNotExists.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_RECEB()

        ' One variable holds the table name so the table and every field point at the same string;
        ' renaming it here moves all nineteen fields with it.
        Dim Table As String = "LORLEZA_CTE_RECEB"
        ' The table is typed bott_NoObject, so it is a plain user table that is not bound to a
        ' user-defined object. It must be created before the fields that are attached to it.
        UserTableController.AddUserTableMD(_Company, Table, "Recebedor", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' Every field block obtains its own UserFieldsMD from _Company instead of reusing one
        ' object. Each block sets Mandatory to tNO, so a row can be saved with any of these
        ' columns left empty.
        Dim fieldCNPJ As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCNPJ.TableName = Table
        fieldCNPJ.Name = "CNPJ"
        fieldCNPJ.Description = "CNPJ"
        fieldCNPJ.Type = BoFieldTypes.db_Alpha
        ' The size of 14 matches the 14 digits of a CNPJ, so the value is stored as unformatted
        ' digits. A masked form such as 12.345.678/0001-90 has 18 characters and would not fit.
        fieldCNPJ.EditSize = 14
        fieldCNPJ.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCNPJ)

        Dim fieldCPF As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCPF.TableName = Table
        fieldCPF.Name = "CPF"
        fieldCPF.Description = "CPF"
        fieldCPF.Type = BoFieldTypes.db_Alpha
        ' The size of 11 matches the 11 digits of a CPF without dots or dash. CPF and CNPJ sit
        ' side by side so the receiver can be stored as either a person or a company.
        fieldCPF.EditSize = 11
        fieldCPF.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCPF)

        Dim fieldIE As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldIE.TableName = Table
        fieldIE.Name = "IE"
        fieldIE.Description = "Inscrição Estadual"
        fieldIE.Type = BoFieldTypes.db_Alpha
        fieldIE.EditSize = 14
        fieldIE.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldIE)

        Dim fieldXNome As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXNome.TableName = Table
        fieldXNome.Name = "xNome"
        fieldXNome.Description = "Razão Social ou Nome "
        fieldXNome.Type = BoFieldTypes.db_Alpha
        fieldXNome.EditSize = 60
        fieldXNome.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXNome)

        Dim fieldFone As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldFone.TableName = Table
        fieldFone.Name = "fone"
        fieldFone.Description = "Telefone"
        fieldFone.Type = BoFieldTypes.db_Alpha
        ' Fourteen characters limit the phone to digits plus a few separators.
        fieldFone.EditSize = 14
        fieldFone.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldFone)

        Dim fieldEmail As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldEmail.TableName = Table
        fieldEmail.Name = "email"
        fieldEmail.Description = "Endereço de email"
        fieldEmail.Type = BoFieldTypes.db_Alpha
        fieldEmail.EditSize = 60
        fieldEmail.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldEmail)

        Dim fieldXLgr As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXLgr.TableName = Table
        fieldXLgr.Name = "xLgr"
        fieldXLgr.Description = "Logradouro"
        fieldXLgr.Type = BoFieldTypes.db_Alpha
        ' 254 is the largest EditSize an alphanumeric field accepts, which gives the street line
        ' the most room of all the fields.
        fieldXLgr.EditSize = 254
        fieldXLgr.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXLgr)

        Dim fieldNro As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldNro.TableName = Table
        fieldNro.Name = "nro"
        fieldNro.Description = "Número"
        fieldNro.Type = BoFieldTypes.db_Alpha
        ' The street number is alphanumeric with 60 characters, so values such as "S/N" or "12A"
        ' can be stored.
        fieldNro.EditSize = 60
        fieldNro.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldNro)

        Dim fieldXCpl As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXCpl.TableName = Table
        fieldXCpl.Name = "xCpl"
        fieldXCpl.Description = "Complemento"
        fieldXCpl.Type = BoFieldTypes.db_Alpha
        fieldXCpl.EditSize = 60
        fieldXCpl.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXCpl)

        Dim fieldXBairro As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXBairro.TableName = Table
        fieldXBairro.Name = "xBairro"
        fieldXBairro.Description = "Bairro"
        fieldXBairro.Type = BoFieldTypes.db_Alpha
        fieldXBairro.EditSize = 60
        fieldXBairro.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXBairro)

        Dim fieldCMun As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCMun.TableName = Table
        fieldCMun.Name = "cMun"
        fieldCMun.Description = "Município (IBGE)"
        fieldCMun.Type = BoFieldTypes.db_Alpha
        ' The size of 7 matches the IBGE municipality code. It is stored as text, so leading
        ' digits are kept exactly as entered.
        fieldCMun.EditSize = 7
        fieldCMun.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCMun)

        Dim fieldXMun As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXMun.TableName = Table
        fieldXMun.Name = "xMun"
        fieldXMun.Description = "Nome do município"
        fieldXMun.Type = BoFieldTypes.db_Alpha
        fieldXMun.EditSize = 60
        fieldXMun.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXMun)

        Dim fieldCEP As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCEP.TableName = Table
        fieldCEP.Name = "CEP"
        fieldCEP.Description = "CEP"
        fieldCEP.Type = BoFieldTypes.db_Alpha
        ' Eight characters hold a CEP without its hyphen, for example 01310100 rather than
        ' 01310-100.
        fieldCEP.EditSize = 8
        fieldCEP.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCEP)

        Dim fieldUF As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldUF.TableName = Table
        fieldUF.Name = "UF"
        fieldUF.Description = "UF"
        fieldUF.Type = BoFieldTypes.db_Alpha
        ' The size of 2 fits the two-letter abbreviation of a Brazilian state.
        fieldUF.EditSize = 2
        fieldUF.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldUF)

        Dim fieldCPais As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCPais.TableName = Table
        fieldCPais.Name = "cPais"
        fieldCPais.Description = "Código do país (BACEN)"
        fieldCPais.Type = BoFieldTypes.db_Alpha
        ' The size of 4 fits the BACEN country code, for example 1058.
        fieldCPais.EditSize = 4
        fieldCPais.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCPais)

        Dim fieldXPais As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldXPais.TableName = Table
        fieldXPais.Name = "xPais"
        fieldXPais.Description = "Nome do país"
        fieldXPais.Type = BoFieldTypes.db_Alpha
        fieldXPais.EditSize = 60
        fieldXPais.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldXPais)

        Dim fieldCardCode As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldCardCode.TableName = Table
        fieldCardCode.Name = "CardCode"
        fieldCardCode.Description = "Parceiro de negócio"
        fieldCardCode.Type = BoFieldTypes.db_Alpha
        ' Thirty characters are reserved for the business partner code that links the receiver to
        ' a partner record.
        fieldCardCode.EditSize = 30
        fieldCardCode.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldCardCode)

        Dim fieldDocEntry As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldDocEntry.TableName = Table
        fieldDocEntry.Name = "DocEntry"
        fieldDocEntry.Description = "Numerador NF"
        ' DocEntry and ObjType together identify the source document. DocEntry is numeric with
        ' size 10, so it holds an integer key rather than text.
        fieldDocEntry.Type = BoFieldTypes.db_Numeric
        fieldDocEntry.EditSize = 10
        fieldDocEntry.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldDocEntry)

        Dim fieldObjType As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        fieldObjType.TableName = Table
        fieldObjType.Name = "ObjType"
        fieldObjType.Description = "Tipo NF"
        ' The document type is kept as text with 40 characters next to the numeric DocEntry, so
        ' only the pair of values together points to a single document.
        fieldObjType.Type = BoFieldTypes.db_Alpha
        fieldObjType.EditSize = 40
        fieldObjType.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(fieldObjType)

    End Sub

End Class
End Namespace
