' Defines three user tables in the SAP Business One company database, each with its own user
' fields: one for road vehicles and their owners, one for road-modal seal numbers, and one for
' drivers. Each routine first registers its table as a no-object table. It then adds the fields
' one at a time: it takes a fresh UserFieldsMD from the company connection, sets the name,
' description, type and size, and passes it to UserFieldsMDHelper.AddIfNotExists. All three tables
' end with the same DocEntry and ObjType pair, a 10-digit numeric entry plus a 40-character type
' text, so rows in any of them can be matched to a source document by the same two values. Each
' table is registered before its fields, because every field refers to it through TableName.
Imports SAPbobsCOM
Imports Norritec.CTe.Constants
Imports Norritec.CTe.Services
Imports Norritec.CTe.Helpers
Imports B1Tax.Utils.Abstractions
Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Builds the vehicle table with nineteen optional fields: vehicle data from RENAVAM to UF,
    ''' then owner data from CPF to tpPropi, then the document link pair.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_VEIC()
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD

        ' The table name is held in one variable, so the table registration and every field's
        ' TableName stay in step; renaming it here renames both.
        Dim lTable As String = "LORLEZA_CTE_VEIC"

        ' bott_NoObject registers a plain table that is not bound to a user-defined object, so its
        ' rows are written directly rather than through an object's document logic.
        UserTableController.AddUserTableMD(_Company, lTable, "Veículos do CT-e", BoUTBTableType.bott_NoObject)

        ' Each field gets its own metadata object, so no property set for the previous field can
        ' carry over into the next one.
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "RENAVAM"
        oUserFieldsMD.Description = "RENAVAM do veículo "
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' For db_Alpha fields, EditSize is the maximum number of characters; 11 fits an
        ' 11-character value stored with no separators.
        oUserFieldsMD.EditSize = 11
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "placa"
        oUserFieldsMD.Description = "Placa do veículo "
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Seven characters fit a plate written without a hyphen, such as ABC1234; ABC-1234 is
        ' eight characters and would not fit.
        oUserFieldsMD.EditSize = 7
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tara"
        oUserFieldsMD.Description = "Tara em KG"
        ' Numeric fields with EditSize 10 hold values up to ten digits wide; tara, capKG and capM3
        ' all share this width.
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "capKG"
        oUserFieldsMD.Description = "Capacidade em KG"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "capM3"
        oUserFieldsMD.Description = "Capacidade em M3"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tpProp"
        oUserFieldsMD.Description = "Tipo de Propriedade de veículo"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' tpProp, tpVeic and tpPropi are single-character codes, and no list of allowed values is
        ' set here, so any check on the codes has to happen where rows are written.
        oUserFieldsMD.EditSize = 1
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tpVeic"
        oUserFieldsMD.Description = "Tipo de veículo"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 1
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tpRod"
        oUserFieldsMD.Description = "Tipo de Rodado"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' tpRod and tpCar take two-character codes, unlike the one-character type fields above
        ' them.
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tpCar"
        oUserFieldsMD.Description = "Tipo de Carroceria"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "UF"
        oUserFieldsMD.Description = "UF do licenciamento"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "CPF"
        oUserFieldsMD.Description = "CPF do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The 11 characters match a CPF's 11 digits with dots and dash removed; formatted as
        ' 123.456.789-09 it is 14 characters and would not fit.
        oUserFieldsMD.EditSize = 11
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "CNPJ"
        oUserFieldsMD.Description = "CNPJ do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The 14 characters hold a CNPJ's digits without punctuation. CPF and CNPJ are separate
        ' optional columns, so a row can carry either one.
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "RNTRC"
        oUserFieldsMD.Description = "RNTRC do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 20
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "xNome"
        oUserFieldsMD.Description = "RS ou Nome do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' xNome allows 60 characters; the driver table defines a field with the same name and
        ' size, which works because field names are scoped to their table.
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "IE"
        oUserFieldsMD.Description = "IE do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 14
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "UFP"
        oUserFieldsMD.Description = "UF do proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 2
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "tpPropi"
        oUserFieldsMD.Description = "Tipo de proprietário"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 1
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        ' User fields are stored with the U_ prefix, so this DocEntry field does not clash with
        ' any system column of the same base name.
        oUserFieldsMD.Name = "DocEntry"
        oUserFieldsMD.Description = "Numerador NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "ObjType"
        oUserFieldsMD.Description = "Tipo NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' ObjType is stored as 40-character text, not as a number, so queries that join on it must
        ' compare it as text.
        oUserFieldsMD.EditSize = 40
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)
    End Sub
    ''' <summary>
    ''' Builds the seal table, which holds only one seal number per row plus the link pair; a
    ''' document with three seals needs three rows sharing the same DocEntry and ObjType.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_LACRODO()
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD

        Dim lTable As String = "LORLEZA_CTE_LACRODO"

        ' Like the vehicle table, this one is registered as a plain no-object table before any of
        ' its fields are added.
        UserTableController.AddUserTableMD(_Company, lTable, "Lacres modal rodoviario", BoUTBTableType.bott_NoObject)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        ' Each seal number can be up to 20 characters long.
        oUserFieldsMD.Name = "nLacre"
        oUserFieldsMD.Description = "Número do Lacre"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 20
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        ' This link pair has the same definition as in the vehicle table, so the two tables can be
        ' filtered by the same document values.
        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "DocEntry"
        oUserFieldsMD.Description = "Numerador NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "ObjType"
        oUserFieldsMD.Description = "Tipo NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 40
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

    End Sub
    ''' <summary>
    ''' Builds the driver table: a name and CPF per row plus the link pair, so several drivers for
    ''' one document means several rows.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_MOTO()
        Dim oUserFieldsMD As SAPbobsCOM.UserFieldsMD

        Dim lTable As String = "LORLEZA_CTE_MOTO"

        UserTableController.AddUserTableMD(_Company, lTable, "Motoristas", BoUTBTableType.bott_NoObject)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        ' The driver name uses the same 60-character limit as the owner name in the vehicle table.
        oUserFieldsMD.Name = "xNome"
        oUserFieldsMD.Description = "Nome do Motorista"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 60
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        ' The same 11-character, unpunctuated CPF limit applies here as for vehicle owners.
        oUserFieldsMD.Name = "CPF"
        oUserFieldsMD.Description = "CPF do Motorista"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 11
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        ' This definition matches the DocEntry and ObjType fields of the other two tables; keeping
        ' them identical lets queries match rows from all three by the same values.
        oUserFieldsMD.Name = "DocEntry"
        oUserFieldsMD.Description = "Numerador NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD.EditSize = 10
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

        oUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        oUserFieldsMD.TableName = lTable
        oUserFieldsMD.Name = "ObjType"
        oUserFieldsMD.Description = "Tipo NF"
        oUserFieldsMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD.EditSize = 40
        oUserFieldsMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD)

    End Sub
End Class
End Namespace
