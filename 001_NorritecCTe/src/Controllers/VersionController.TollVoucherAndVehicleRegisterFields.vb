' Defines, in SAP Business One through the DI API, two user tables without a business object and
' the user fields that go in them: one table of toll-voucher rows and one register of vehicles
' with owner data. Each method first asks UserTableController.AddUserTableMD for its table. It
' then builds every field on a fresh UserFieldsMD taken from the shared _Company connection and
' hands it to UserFieldsMDHelper.AddIfNotExists. The table call has to come first, since every
' field names that table in TableName. Both subs are private to VersionController and rely on
' _Company already being connected, as GetBusinessObject needs a live company.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Builds the toll-voucher table: two 14-character CNPJ fields, a 20-character receipt
        ''' number, a sum-typed amount, and a DocEntry/ObjType pair on each row. None of the six
        ''' fields is mandatory, so a row may be saved with any of them empty.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_VALEPED()

            ' The same constant feeds both the table creation and every field's TableName, so
            ' changing the table name here keeps all six fields attached to it.
            Const tableName = "LORLEZA_CTE_VALEPED"
            ' bott_NoObject makes a plain table not registered to a user-defined object. Nothing
            ' in this sub checks whether the table already exists, so any handling of a repeated
            ' run lies inside AddUserTableMD.
            UserTableController.AddUserTableMD(_Company, tableName, "Vales Pedágio", BoUTBTableType.bott_NoObject)

            Dim oUserFieldsMd As SAPbobsCOM.UserFieldsMD

            ' A new metadata object is fetched for every field, so no setting from the previous
            ' field (size, subtype or valid values) carries over into the next one.
            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "CNPJForn"
            oUserFieldsMd.Description = "CNPJ fornecedor Vale-Pedágio"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' For db_Alpha fields EditSize is the maximum number of characters. A 14-digit value
            ' with no dots, slash or dash fits, while the 18-character punctuated form does not.
            oUserFieldsMd.EditSize = 14
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            ' Whether a field of this name that already exists is skipped or replaced is decided
            ' inside the helper. This sub reads no result from it and goes straight on to the next
            ' field.
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "nCompra"
            oUserFieldsMd.Description = "Nº do comprovante de compra"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Kept as text of up to 20 characters, so leading zeros in a receipt number survive,
            ' unlike in a numeric field.
            oUserFieldsMd.EditSize = 20
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "CNPJPg"
            oUserFieldsMd.Description = "CNPJ responsável pelo pgto"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            oUserFieldsMd.EditSize = 14
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "vValePed"
            oUserFieldsMd.Description = "Valor do Vale-Pedagio"
            ' db_Float with the st_Sum subtype makes an amount field whose decimals follow the
            ' company's amount settings, which is why this field sets no EditSize.
            oUserFieldsMd.Type = BoFieldTypes.db_Float
            oUserFieldsMd.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            ' In the database this becomes the user column U_DocEntry. Together with ObjType
            ' below, it lets a row record the number and type of a document, though nothing here
            ' enforces that link.
            oUserFieldsMd.Name = "DocEntry"
            oUserFieldsMd.Description = "Numerador NF"
            oUserFieldsMd.Type = BoFieldTypes.db_Numeric
            ' db_Numeric with EditSize 10 holds whole numbers of at most 10 digits.
            oUserFieldsMd.EditSize = 10
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "ObjType"
            oUserFieldsMd.Description = "Tipo NF"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' The type is stored as text of up to 40 characters, so code reading it must compare
            ' strings, not numbers.
            oUserFieldsMd.EditSize = 40
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

        End Sub

        ''' <summary>
        ''' Builds the vehicle register with identification fields (RENAVAM, plate, UF), weight and
        ''' capacity figures, four coded fields limited to fixed valid values, and owner data (CPF
        ''' or CNPJ, RNTRC, name, IE, UFP, tpPropi). As in the voucher table, every field gets its
        ''' own metadata object.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_CAD_VEIC()

            Const tableName = "LORLEZA_CTE_CAD_VEIC"
            ' Created before any of the fields below for the same reason as the voucher table:
            ' each field's TableName must point at an existing table.
            UserTableController.AddUserTableMD(_Company, tableName, "Cadastro de Veículos para CT-e", BoUTBTableType.bott_NoObject)

            Dim oUserFieldsMd As SAPbobsCOM.UserFieldsMD

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "RENAVAM"
            oUserFieldsMd.Description = "RENAVAM do veículo"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Eleven characters of text rather than a number, so a value with leading zeros is
            ' stored exactly as typed.
            oUserFieldsMd.EditSize = 11
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "placa"
            oUserFieldsMd.Description = "Placa do veículo"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Seven characters fits a plate written without a hyphen, such as ABC1234. The
            ' hyphenated form ABC-1234 has 8 characters and would not fit.
            oUserFieldsMd.EditSize = 7
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tara"
            oUserFieldsMd.Description = "Tara em KG"
            ' Tare, kg capacity and m3 capacity all use db_Numeric with EditSize 10, so each holds
            ' an integer of at most 10 digits with no decimal part.
            oUserFieldsMd.Type = BoFieldTypes.db_Numeric
            oUserFieldsMd.EditSize = 10
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "capKG"
            oUserFieldsMd.Description = "Capacidade em KG"
            oUserFieldsMd.Type = BoFieldTypes.db_Numeric
            oUserFieldsMd.EditSize = 10
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "capM3"
            oUserFieldsMd.Description = "Capacidade em M3"
            oUserFieldsMd.Type = BoFieldTypes.db_Numeric
            oUserFieldsMd.EditSize = 10
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tpProp"
            oUserFieldsMd.Description = "Tipo de Propriedade de veículo"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            oUserFieldsMd.EditSize = 1
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            ' ValidValues starts with one empty line. Value and Description fill it, Add() appends
            ' the next line, and the last pair is set with no Add() after it, so no blank entry is
            ' left at the end. Two values therefore need exactly one Add().
            oUserFieldsMd.ValidValues.Value = "P"
            oUserFieldsMd.ValidValues.Description = "Próprio"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "T"
            oUserFieldsMd.ValidValues.Description = "Terceiro"
            ' After creation the field accepts only P or T, and EditSize 1 matches these
            ' one-letter codes.
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tpVeic"
            oUserFieldsMd.Description = "Tipo de veículo"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            oUserFieldsMd.EditSize = 1
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            ' The codes are strings, so any code that fills this field must write "0" or "1" as
            ' text.
            oUserFieldsMd.ValidValues.Value = "0"
            oUserFieldsMd.ValidValues.Description = "Tração"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "1"
            oUserFieldsMd.ValidValues.Description = "Reboque"
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tpRod"
            oUserFieldsMd.Description = "Tipo de Rodado"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' EditSize 2 matches the two-digit codes: seven values, "00" to "06", are set through
            ' six Add() calls. A one-digit "1" would not match "01".
            oUserFieldsMd.EditSize = 2
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            oUserFieldsMd.ValidValues.Value = "00"
            oUserFieldsMd.ValidValues.Description = "Não aplicável"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "01"
            oUserFieldsMd.ValidValues.Description = "Truck"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "02"
            oUserFieldsMd.ValidValues.Description = "Toco"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "03"
            oUserFieldsMd.ValidValues.Description = "Cavalo Mecânico"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "04"
            oUserFieldsMd.ValidValues.Description = "VAN"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "05"
            oUserFieldsMd.ValidValues.Description = "Utilitário"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "06"
            oUserFieldsMd.ValidValues.Description = "Outros"
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tpCar"
            oUserFieldsMd.Description = "Tipo de Carroceria"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Six codes, "00" through "05", need five Add() calls. The last code, like the last
            ' one of every list in this file, is set without a following Add().
            oUserFieldsMd.EditSize = 2
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            oUserFieldsMd.ValidValues.Value = "00"
            oUserFieldsMd.ValidValues.Description = "Não aplicável"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "01"
            oUserFieldsMd.ValidValues.Description = "Aberta"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "02"
            oUserFieldsMd.ValidValues.Description = "Fechada/Baú"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "03"
            oUserFieldsMd.ValidValues.Description = "Granelera"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "04"
            oUserFieldsMd.ValidValues.Description = "Porta Container"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "05"
            oUserFieldsMd.ValidValues.Description = "Sider"
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "UF"
            oUserFieldsMd.Description = "UF do licenciamento"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Two characters. UFP, the owner's UF further down, uses the same size.
            oUserFieldsMd.EditSize = 2
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "CPF"
            oUserFieldsMd.Description = "CPF do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' A CPF is 11 digits, so it must be stored without punctuation. None of the vehicle's
            ' fields is marked mandatory, because a mandatory user field needs a default value and
            ' none fits a plate, an owner or a register number; a row can carry the CPF or the CNPJ.
            oUserFieldsMd.EditSize = 11
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "CNPJ"
            oUserFieldsMd.Description = "CNPJ do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Fourteen characters, against 11 for CPF just above. Both are plain text, so each
            ' holds the digits only, with no punctuation.
            oUserFieldsMd.EditSize = 14
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "RNTRC"
            oUserFieldsMd.Description = "RNTRC do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' RNTRC is asked for even when the vehicle is marked as owned.
            oUserFieldsMd.EditSize = 20
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "xNome"
            oUserFieldsMd.Description = "RS ou Nome do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' At 60 characters this is the widest text field in the register. The owner
            ' identifiers around it range from 11 to 20 characters.
            oUserFieldsMd.EditSize = 60
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "IE"
            oUserFieldsMd.Description = "IE do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            ' Fourteen characters of text, stored as typed, with no numeric conversion.
            oUserFieldsMd.EditSize = 14
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "UFP"
            oUserFieldsMd.Description = "UF do proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            oUserFieldsMd.EditSize = 2
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

            oUserFieldsMd = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            oUserFieldsMd.TableName = tableName
            oUserFieldsMd.Name = "tpPropi"
            oUserFieldsMd.Description = "Tipo de proprietário"
            oUserFieldsMd.Type = BoFieldTypes.db_Alpha
            oUserFieldsMd.EditSize = 1
            oUserFieldsMd.Mandatory = BoYesNoEnum.tNO
            ' Three codes, "0", "1" and "2", with two Add() calls. This field, tpPropi, is
            ' separate from tpProp above; the two names differ by one letter, so check which one a
            ' query or form refers to.
            oUserFieldsMd.ValidValues.Value = "0"
            oUserFieldsMd.ValidValues.Description = "TAC – Agregado"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "1"
            oUserFieldsMd.ValidValues.Description = "TAC Independente"
            oUserFieldsMd.ValidValues.Add()
            oUserFieldsMd.ValidValues.Value = "2"
            oUserFieldsMd.ValidValues.Description = "Outros"
            UserFieldsMDHelper.AddIfNotExists(oUserFieldsMd)

        End Sub

    End Class
End Namespace
