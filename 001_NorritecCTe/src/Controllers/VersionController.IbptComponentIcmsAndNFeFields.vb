' Creates the SAP Business One user tables and user fields that hold IBPT tax rates, CT-e value
' components, CT-e ICMS data and linked NF-e information, plus one NBS code field on the item
' master. Each of the four subs first registers a no-object user table through
' UserTableController.AddUserTableMD on the shared _Company connection. It then gets a fresh
' UserFieldsMD from _Company for each field, sets its table, name, type, size and optional flag,
' and passes it to UserFieldsMDHelper.AddIfNotExists. Most table and field names come from NameOf
' on the Table and Field enums, so the enum member names become the database names. The subs share
' no state besides _Company.
Imports System.ComponentModel
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models.Base
Imports Norritec.CTe.Services

Namespace Controllers
Partial Public Class VersionController

#Region "Create SAP Fields"
    ''' <summary>
    ''' Builds the rate lookup table with its code, classification, four rate columns and source
    ''' metadata, then adds one field to the items table.
    ''' </summary>
    Private Sub CreateLORLEZA_IBPT()

        ' The table is registered before any field because the fields that follow, apart from the
        ' OITM one, name it as their TableName. bott_NoObject means no UDO is tied to the table,
        ' so it is read and written as plain rows.
        UserTableController.AddUserTableMD(_Company, NameOf(Table.LORLEZA_IBPT), "IBPTax De Olho no Imposto", BoUTBTableType.bott_NoObject)
        Dim oField As UserFieldsMD = Nothing

        ' Each field gets its own object from GetBusinessObject, and every property is set before
        ' the helper call, since the helper receives the field fully described.
        oField = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField.TableName = NameOf(Table.LORLEZA_IBPT)
        ' NameOf turns the enum member into its literal name, "NCM_NBS". Renaming the enum member
        ' renames the field this code creates, while a field created earlier under the old name
        ' stays as it is.
        oField.Name = NameOf(Field.NCM_NBS)
        oField.Description = "NCM ou NBS"
        oField.Type = BoFieldTypes.db_Alpha
        oField.EditSize = 50
        oField.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField)

        Dim oField1 As UserFieldsMD = Nothing
        oField1 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField1.TableName = NameOf(Table.LORLEZA_IBPT)
        oField1.Name = NameOf(Field.EX)
        oField1.Description = "EX da TIPI"
        ' A numeric type stores a number, so leading zeros typed into an EX code are not kept.
        oField1.Type = BoFieldTypes.db_Numeric
        oField1.EditSize = 10
        oField1.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField1)

        Dim oField2 As UserFieldsMD = Nothing
        oField2 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField2.TableName = NameOf(Table.LORLEZA_IBPT)
        oField2.Name = NameOf(Field.Tabela)
        oField2.Description = "Tabela"
        oField2.Type = BoFieldTypes.db_Alpha
        ' One character is enough because each allowed code below is a single digit.
        oField2.EditSize = 1
        ' This field accepts only the three codes listed below. It is not marked mandatory, because
        ' a mandatory user field needs a default value and no code suits every row.
        oField2.Mandatory = BoYesNoEnum.tNO
        ' Value and Description fill the collection's current entry and Add() moves on to a new
        ' one, so the three pairs give the codes 0, 1 and 2.
        oField2.ValidValues.Value = "0"
        oField2.ValidValues.Description = "NCM"
        oField2.ValidValues.Add()
        oField2.ValidValues.Value = "1"
        oField2.ValidValues.Description = "NBS"
        oField2.ValidValues.Add()
        oField2.ValidValues.Value = "2"
        oField2.ValidValues.Description = "LC 116"
        Call UserFieldsMDHelper.AddIfNotExists(oField2)


        Dim oField3 As UserFieldsMD = Nothing
        oField3 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField3.TableName = NameOf(Table.LORLEZA_IBPT)
        oField3.Name = NameOf(Field.AliqNac)
        oField3.Description = "Alíquota nacional"
        ' Float with the Rate subtype stores a percentage with the rate precision set in the
        ' company. No EditSize is set because the subtype fixes the size. The next three rate
        ' fields follow the same pattern.
        oField3.Type = BoFieldTypes.db_Float
        oField3.SubType = BoFldSubTypes.st_Rate
        oField3.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField3)

        Dim oField4 As UserFieldsMD = Nothing
        oField4 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField4.TableName = NameOf(Table.LORLEZA_IBPT)
        oField4.Name = NameOf(Field.AliqImp)
        oField4.Description = "Alíquota importados"
        oField4.Type = BoFieldTypes.db_Float
        oField4.SubType = BoFldSubTypes.st_Rate
        oField4.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField4)

        Dim oField5 As UserFieldsMD = Nothing
        oField5 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField5.TableName = NameOf(Table.LORLEZA_IBPT)
        oField5.Name = NameOf(Field.AliqEst)
        oField5.Description = "Alíquota Estadual"
        oField5.Type = BoFieldTypes.db_Float
        oField5.SubType = BoFldSubTypes.st_Rate
        oField5.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField5)

        Dim oField6 As UserFieldsMD = Nothing
        oField6 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField6.TableName = NameOf(Table.LORLEZA_IBPT)
        oField6.Name = NameOf(Field.AliqMun)
        oField6.Description = "Alíquota Municipal"
        oField6.Type = BoFieldTypes.db_Float
        oField6.SubType = BoFldSubTypes.st_Rate
        oField6.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField6)

        Dim oField7 As UserFieldsMD = Nothing
        oField7 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField7.TableName = NameOf(Table.LORLEZA_IBPT)
        ' A string literal is used here instead of NameOf, so no Field enum member tracks this
        ' name and any rename must be made in this string.
        oField7.Name = "Chave"
        oField7.Description = "Chave"
        oField7.Type = BoFieldTypes.db_Alpha
        oField7.EditSize = 20
        oField7.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField7)

        Dim oField8 As UserFieldsMD = Nothing
        oField8 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField8.TableName = NameOf(Table.LORLEZA_IBPT)
        oField8.Name = NameOf(Field.Vs)
        oField8.Description = "Versão da tabela"
        oField8.Type = BoFieldTypes.db_Alpha
        oField8.EditSize = 10
        oField8.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField8)

        Dim oField9 As UserFieldsMD = Nothing
        oField9 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField9.TableName = NameOf(Table.LORLEZA_IBPT)
        oField9.Name = NameOf(Field.Fonte)
        oField9.Description = "Fonte"
        oField9.Type = BoFieldTypes.db_Alpha
        ' 254 characters is the largest size an Alpha user field can take.
        oField9.EditSize = 254
        oField9.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField9)

        Dim oField10 As UserFieldsMD = Nothing
        oField10 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField10.TableName = NameOf(Table.LORLEZA_IBPT)
        oField10.Name = NameOf(Field.UF)
        oField10.Description = "UF"
        oField10.Type = BoFieldTypes.db_Alpha
        ' Two characters hold a state abbreviation.
        oField10.EditSize = 2
        oField10.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField10)

        Dim oField11 As UserFieldsMD = Nothing
        oField11 = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        ' This field goes on the items table (OITM), not on LORLEZA_IBPT, yet it is created in the
        ' same pass as the rate table.
        oField11.TableName = NameOf(Table.OITM)
        ' The name is a literal and carries the table prefix, unlike the LORLEZA_IBPT fields
        ' above. With a numeric type, a code such as 0101 is stored as 101.
        oField11.Name = "LORLEZA_NBS"
        oField11.Description = "Código NBS"
        oField11.Type = BoFieldTypes.db_Numeric
        oField11.EditSize = 10
        oField11.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField11)

    End Sub

    ''' <summary>
    ''' Builds the table of value components. Each row holds one component's name, amount and
    ''' sequence number, plus the DocEntry and ObjType pair that links it to a document.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_COMP()
        Dim nameTable As String = NameOf(Table.LORLEZA_CTE_COMP)
        ' The description is the label shown for the table in the client, not its name.
        UserTableController.AddUserTableMD(_Company, nameTable, "Componentes do valor prestação", BoUTBTableType.bott_NoObject)
        Dim oField1 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField1.TableName = nameTable
        oField1.Name = NameOf(Field.xNome)
        oField1.Description = "Nome do componente"
        oField1.Type = BoFieldTypes.db_Alpha
        oField1.EditSize = 15
        oField1.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField1)

        Dim oField2 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField2.TableName = nameTable
        oField2.Name = NameOf(Field.vComp)
        oField2.Description = "Valor do componente"
        oField2.Type = BoFieldTypes.db_Float
        ' The Sum subtype stores an amount with the company's amount precision. The Rate fields
        ' elsewhere keep a percentage.
        oField2.SubType = BoFldSubTypes.st_Sum
        oField2.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField2)

        Dim oField3 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField3.TableName = nameTable
        ' nComp is an integer up to ten digits, kept apart from the row key, so components can be
        ' numbered per document.
        oField3.Name = NameOf(Field.nComp)
        oField3.Description = "Numero do componente"
        oField3.Type = BoFieldTypes.db_Numeric
        oField3.EditSize = 10
        oField3.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField3)

        Dim oField4 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField4.TableName = nameTable
        ' DocEntry is numbered separately for each document type, so a row is identified only by
        ' DocEntry and ObjType together. For example, entry 15 of one type and entry 15 of another
        ' are different documents.
        oField4.Name = NameOf(Field.DocEntry)
        oField4.Description = "Numerador NF"
        oField4.Type = BoFieldTypes.db_Numeric
        oField4.EditSize = 10
        oField4.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField4)

        Dim oField5 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField5.TableName = nameTable
        ' ObjType is Alpha with size 40, so a type code is stored as text, not as a number.
        oField5.Name = NameOf(Field.ObjType)
        oField5.Description = "Tipo NF"
        oField5.Type = BoFieldTypes.db_Alpha
        oField5.EditSize = 40
        oField5.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField5)
    End Sub

    ''' <summary>
    ''' Builds the ICMS table: tax situation code, base reduction, base amount, rate, tax amount and
    ''' granted credit, plus the same document link pair.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_ICMS()
        Dim nameTable As String = NameOf(Table.LORLEZA_CTE_ICMS)
        UserTableController.AddUserTableMD(_Company, nameTable, "ICMS", BoUTBTableType.bott_NoObject)
        Dim oField1 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField1.TableName = nameTable
        oField1.Name = NameOf(Field.CST)
        oField1.Description = "CST"
        oField1.Type = BoFieldTypes.db_Alpha
        ' Alpha keeps a code such as "00" exactly as written. A numeric field would store it as 0.
        oField1.EditSize = 2
        oField1.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField1)

        Dim oField2 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField2.TableName = nameTable
        oField2.Name = NameOf(Field.pRedBC)
        oField2.Description = "Percentual de redução BC"
        oField2.Type = BoFieldTypes.db_Float
        ' pRedBC is a percentage like pICMS, so both use the Rate subtype, while vBC, vICMS and
        ' vCred are amounts and use Sum.
        oField2.SubType = BoFldSubTypes.st_Rate
        oField2.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField2)

        Dim oField3 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField3.TableName = nameTable
        oField3.Name = NameOf(Field.vBC)
        oField3.Description = "Valor da BC"
        oField3.Type = BoFieldTypes.db_Float
        oField3.SubType = BoFldSubTypes.st_Sum
        oField3.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField3)

        Dim oField4 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField4.TableName = nameTable
        oField4.Name = NameOf(Field.pICMS)
        oField4.Description = "Alíquota"
        oField4.Type = BoFieldTypes.db_Float
        oField4.SubType = BoFldSubTypes.st_Rate
        oField4.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField4)

        Dim oField5 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField5.TableName = nameTable
        oField5.Name = NameOf(Field.vICMS)
        oField5.Description = "Valor"
        oField5.Type = BoFieldTypes.db_Float
        oField5.SubType = BoFldSubTypes.st_Sum
        oField5.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField5)

        Dim oField6 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField6.TableName = nameTable
        ' vCred is an amount, so it uses the Sum subtype like vBC and vICMS.
        oField6.Name = NameOf(Field.vCred)
        oField6.Description = "Crédito Outorgado/Presumido"
        oField6.Type = BoFieldTypes.db_Float
        oField6.SubType = BoFldSubTypes.st_Sum
        oField6.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField6)


        ' This is the same document link as in LORLEZA_CTE_COMP. Keep its type and size identical
        ' across the three tables.
        Dim oField9 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField9.TableName = nameTable
        oField9.Name = NameOf(Field.DocEntry)
        oField9.Description = "Numerador NF"
        oField9.Type = BoFieldTypes.db_Numeric
        oField9.EditSize = 10
        oField9.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField9)

        Dim oField10 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField10.TableName = nameTable
        oField10.Name = NameOf(Field.ObjType)
        oField10.Description = "Tipo NF"
        oField10.Type = BoFieldTypes.db_Alpha
        oField10.EditSize = 40
        oField10.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField10)
    End Sub

    ''' <summary>
    ''' Builds the table of NF-e details linked to a document: access key, PIN, full XML, expected
    ''' delivery date and transport unit type, plus the document link pair.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFNFE()
        Dim nameTable As String = NameOf(Table.LORLEZA_CTE_INFNFE)
        UserTableController.AddUserTableMD(_Company, nameTable, "Informações de NF-e's", BoUTBTableType.bott_NoObject)
        Dim oField1 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField1.TableName = nameTable
        oField1.Name = "chave"
        oField1.Description = "Chave de acesso da NF-e"
        oField1.Type = BoFieldTypes.db_Alpha
        ' An NF-e access key has 44 digits. It is kept as Alpha so that no digit, including a
        ' leading zero, is lost and no numeric range is exceeded.
        oField1.EditSize = 44
        oField1.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField1)

        Dim oField1_TaxId1 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField1_TaxId1.TableName = nameTable
        ' Nine characters are reserved for the PIN value.
        oField1_TaxId1.Name = NameOf(Field.PIN)
        oField1_TaxId1.Description = "PIN SUFRAMA"
        oField1_TaxId1.Type = BoFieldTypes.db_Alpha
        oField1_TaxId1.EditSize = 9
        oField1_TaxId1.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField1_TaxId1)

        Dim oField2 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField2.TableName = nameTable
        oField2.Name = NameOf(Field.XML)
        oField2.Description = "XML NF-e"
        ' Memo takes no EditSize and holds text longer than the 254 characters an Alpha field
        ' allows, which a whole XML document needs.
        oField2.Type = BoFieldTypes.db_Memo
        oField2.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField2)

        Dim oField3 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField3.TableName = nameTable
        oField3.Name = NameOf(Field.dPrev)
        oField3.Description = "Data prevista de entrega"
        ' A Date field stores only the date, so any time of day in the expected delivery value is
        ' not kept.
        oField3.Type = BoFieldTypes.db_Date
        oField3.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField3)

        Dim oField7 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField7.TableName = nameTable
        oField7.Name = NameOf(Field.tpUT)
        oField7.Description = "Tipo Unidade Transporte"
        oField7.Type = BoFieldTypes.db_Alpha
        ' A single character holds the transport unit type code.
        oField7.EditSize = 1
        oField7.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField7)

        Dim oField10 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField10.TableName = nameTable
        ' The type and size match the DocEntry fields in the other two CT-e tables, so one
        ' document key joins all three.
        oField10.Name = NameOf(Field.DocEntry)
        oField10.Description = "Numerador NF"
        oField10.Type = BoFieldTypes.db_Numeric
        oField10.EditSize = 10
        oField10.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField10)

        Dim oField11 As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        oField11.TableName = nameTable
        ' With DocEntry above, ObjType completes the key that ties each NF-e row to its document.
        oField11.Name = NameOf(Field.ObjType)
        oField11.Description = "Tipo NF"
        oField11.Type = BoFieldTypes.db_Alpha
        oField11.EditSize = 40
        oField11.Mandatory = BoYesNoEnum.tNO
        Call UserFieldsMDHelper.AddIfNotExists(oField11)
    End Sub
#End Region

End Class
End Namespace
