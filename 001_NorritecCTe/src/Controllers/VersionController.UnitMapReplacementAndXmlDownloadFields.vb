' Defines three SAP Business One user tables for the CT-e add-on, along with their fields. The
' first maps free-text units of measure to a fixed coded list. The second holds the data of a CT-e
' being substituted. The third lists the CNPJ or CPF entries allowed to download the CT-e, tied to
' a source document. Each private method first registers its table through
' UserTableController.AddUserTableMD on the shared _Company connection. It then builds each field
' on a fresh UserFieldsMD and passes it to Helpers.UserFieldsMDHelper.AddIfNotExists. None of the
' methods uses another's table, so only the table-before-fields order inside each method matters.
Imports SAPbobsCOM

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Builds the unit mapping table: a row pairs a source unit text (cUnidDe) and a measure
        ''' type description (tpMed) with one code from the fixed list in cUnidPara.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_UN_DE_PARA()
            Dim tableName As String = "LORLEZA_CTE_UN_DE_PARA"

            ' The table is registered before any field, so the fields that set TableName below
            ' have a table to attach to; bott_NoObject makes it a plain table not bound to a
            ' user-defined object.
            UserTableController.AddUserTableMD(_Company, tableName, "Unidades de medida de-para", BoUTBTableType.bott_NoObject)

            Dim userField As UserFieldsMD

            ' Each field gets a new object from GetBusinessObject rather than reusing the previous
            ' one, so settings such as EditSize or ValidValues from one field cannot carry into
            ' the next.
            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "cUnidDe"
            userField.Description = "Unidade de medida-de"
            userField.Type = BoFieldTypes.db_Alpha
            ' At 254 characters this is the widest text column here, leaving room for whatever
            ' unit text the source data carries.
            userField.EditSize = 254
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "tpMed"
            userField.Description = "Tipo da Medida (Descrição)"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 20
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "cUnidPara"
            userField.Description = "Unidade de Medida-para"
            userField.Type = BoFieldTypes.db_Alpha
            ' EditSize 2 fits the two-digit codes below exactly; the column stores the code and
            ' shows the description, so a row mapped to UNIDADE holds "03".
            userField.EditSize = 2
            userField.Mandatory = BoYesNoEnum.tNO
            userField.ValidValues.Value = "00"
            userField.ValidValues.Description = "M3"
            userField.ValidValues.Add()
            userField.ValidValues.Value = "01"
            userField.ValidValues.Description = "KG"
            userField.ValidValues.Add()
            userField.ValidValues.Value = "02"
            userField.ValidValues.Description = "TON"
            userField.ValidValues.Add()
            userField.ValidValues.Value = "03"
            userField.ValidValues.Description = "UNIDADE"
            userField.ValidValues.Add()
            userField.ValidValues.Value = "04"
            userField.ValidValues.Description = "LITROS"
            userField.ValidValues.Add()
            ' Values 00 to 04 are each followed by Add(), which opens the entry that the next pair
            ' is written into; 05 goes into the entry left open by the last Add() and is saved
            ' with the field.
            userField.ValidValues.Value = "05"
            userField.ValidValues.Description = "MMBTU"
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

        End Sub

        ''' <summary>
        ''' Builds the substitution table: the key of the CT-e being replaced, the taker's ICMS
        ''' flag, references to the taker's documents, the taker's fiscal document data and the link
        ''' to the source document.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFCTESUB()
            Dim tableName As String = "LORLEZA_CTE_INFCTESUB"

            UserTableController.AddUserTableMD(_Company, tableName, "CT-e de Substituição", BoUTBTableType.bott_NoObject)

            Dim userField As UserFieldsMD

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "chCte"
            userField.Description = "Chave CT-e a ser substituído"
            userField.Type = BoFieldTypes.db_Alpha
            ' 44 characters is the length of a CT-e or NF-e access key; refNFe, refCte and
            ' refCteAnu use the same size, so keys can be copied between these columns without
            ' truncation.
            userField.EditSize = 44
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "tomaICMS"
            userField.Description = "Tomador é contribuinte de ICMS"
            userField.Type = BoFieldTypes.db_Alpha
            ' A single character holds the flag, so only a one-letter or one-digit value fits.
            userField.EditSize = 1
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "refNFe"
            userField.Description = "Chave NF-e emitida p/Tomador"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 44
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "refCte"
            userField.Description = "Chave CT-e emitido p/Tomador"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 44
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "CNPJ"
            userField.Description = "CNPJ"
            userField.Type = BoFieldTypes.db_Alpha
            ' A CNPJ has 14 digits and a CPF 11, so these columns hold bare digits only; a
            ' formatted value with dots, slash or dash would not fit.
            userField.EditSize = 14
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "CPF"
            userField.Description = "CPF"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 11
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "mod"
            userField.Description = "Modelo do Documento Fiscal"
            userField.Type = BoFieldTypes.db_Alpha
            ' The model, series, subseries and number are stored as text, so leading zeros
            ' survive: a series of "001" stays "001" instead of becoming 1.
            userField.EditSize = 2
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "serie"
            userField.Description = "Serie do documento fiscal"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 3
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "subserie"
            userField.Description = "Subserie do documento fiscal"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 3
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "nro"
            userField.Description = "Número do documento fiscal"
            userField.Type = BoFieldTypes.db_Alpha
            ' Six characters caps the document number at 999999 when written as digits.
            userField.EditSize = 6
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "valor"
            userField.Description = "Valor do documento fiscal"
            ' Unlike the other fields, valor is a floating amount column with the Sum subtype and
            ' gets no EditSize.
            userField.Type = BoFieldTypes.db_Float
            userField.SubType = BoFldSubTypes.st_Sum
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "dEmi"
            userField.Description = "Data emissão documento fiscal"
            ' A date column, so dEmi is stored as a date value rather than in any text format.
            userField.Type = BoFieldTypes.db_Date
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "refCteAnu"
            userField.Description = "Chave do CT-e de Anulação"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 44
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "DocEntry"
            userField.Description = "Numerador NF"
            ' Numeric with size 10, so the source document entry is stored and compared as a
            ' number, not as text.
            userField.Type = BoFieldTypes.db_Numeric
            userField.EditSize = 10
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            ' DocEntry and ObjType together point to one source document. LORLEZA_CTE_AUTXML defines
            ' the same pair with the same types and sizes, so keep the two in step.
            userField.Name = "ObjType"
            userField.Description = "Tipo NF"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 40
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

        End Sub

        ''' <summary>
        ''' Builds the download authorization table: each row holds a CNPJ or CPF plus the DocEntry
        ''' and ObjType of the document it applies to.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_AUTXML()
            Dim tableName As String = "LORLEZA_CTE_AUTXML"

            UserTableController.AddUserTableMD(_Company, tableName, "Autorizados p/download do CT-e", BoUTBTableType.bott_NoObject)

            Dim userField As UserFieldsMD

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            ' Uses the same CNPJ and CPF sizes as LORLEZA_CTE_INFCTESUB; changing one table
            ' without the other would let them hold identifiers of different lengths.
            userField.Name = "CNPJ"
            userField.Description = "CNPJ"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 14
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "CPF"
            userField.Description = "CPF"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 11
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            ' DocEntry is numeric while ObjType below is text, so a lookup by source document has
            ' to compare the first as a number and the second as a string.
            userField.Name = "DocEntry"
            userField.Description = "Numerador NF"
            userField.Type = BoFieldTypes.db_Numeric
            userField.EditSize = 10
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

            userField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userField.TableName = tableName
            userField.Name = "ObjType"
            userField.Description = "Tipo NF"
            userField.Type = BoFieldTypes.db_Alpha
            userField.EditSize = 40
            userField.Mandatory = BoYesNoEnum.tNO
            Helpers.UserFieldsMDHelper.AddIfNotExists(userField)

        End Sub
    End Class
End Namespace
