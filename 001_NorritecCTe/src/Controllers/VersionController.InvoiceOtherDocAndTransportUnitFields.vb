' Defines the SAP Business One metadata for three CT-e user tables: invoice references, other
' originating documents and transport units. Each private method first registers its table through
' UserTableController.AddUserTableMD and then builds its columns one at a time. Each column comes
' from the shared _Company connection, gets its name, description, type, size and mandatory flag,
' and is passed to UserFieldsMDHelper.AddIfNotExists. The table must be registered before its
' columns, since SAP Business One only accepts user fields on a table that already exists. Several
' columns keep equal widths across the tables so that codes and numbers fit wherever they are
' copied.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
Partial Public Class VersionController

	' ====================================================================================================
	' LORLEZA_CTE_INFNF
	' ====================================================================================================
	Private Sub Create_Fields_LORLEZA_CTE_INFNF()
		' The same string goes to the table registration and to TableName on every column below,
		' so all columns land on the table just registered. Renaming it here moves the whole set,
		' and editing a single TableName would split one column off onto another table.
		Dim t_Name As String = "LORLEZA_CTE_INFNF"

		' LORLEZA_CTE_INFNF
		UserTableController.AddUserTableMD(_Company, t_Name, "Informações de notas fiscais", SAPbobsCOM.BoUTBTableType.bott_NoObject)

		' LORLEZA_CTE_INFNF - nRoma - Nro do Romaneio
		Dim oUDF0 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		' Each column gets its own IUserFieldsMD from GetBusinessObject, so nothing set for an
		' earlier field, such as a SubType, carries over into a later one.
		oUDF0.TableName = t_Name
		oUDF0.Name = "nRoma"
		oUDF0.Description = "Número do Romaneio da NF"
		oUDF0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' An alpha column rejects text longer than its EditSize. A romaneio number of 21
		' characters cannot be stored here, while one of 20 fits exactly.
		oUDF0.EditSize = 20
		' tNO lets a row be saved with this column empty. Every column in the three tables is
		' created this way, so no value is enforced at the database level.
		oUDF0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		' Every column in this file goes through this same helper call. A change to how columns
		' are added belongs there, not in each block.
		UserFieldsMDHelper.AddIfNotExists(oUDF0)

		' LORLEZA_CTE_INFNF - nPed - Nro do Pedido
		Dim oUDF1 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF1.TableName = t_Name
		' The name is given without the U_ prefix; SAP Business One adds it, so queries see this
		' column as U_nPed.
		oUDF1.Name = "nPed"
		oUDF1.Description = "Número do Pedido da NF"
		oUDF1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		oUDF1.EditSize = 20
		oUDF1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF1)

		' LORLEZA_CTE_INFNF - mod - Modelo da NF
		Dim oUDF2 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF2.TableName = t_Name
		oUDF2.Name = "mod"
		oUDF2.Description = "Modelo da Nota Fiscal"
		oUDF2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' Width 2 matches ModDoc in LORLEZA_CTE_INFUNIDTRAN; keep the two in step so a model code
		' moved between the tables still fits.
		oUDF2.EditSize = 2
		oUDF2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF2)


		' LORLEZA_CTE_INFNF - serie - Série da NF
		Dim oUDF3 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF3.TableName = t_Name
		oUDF3.Name = "serie"
		oUDF3.Description = "Série"
		oUDF3.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' Three characters hold a series from "0" up to "999".
		oUDF3.EditSize = 3
		oUDF3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF3)

		' LORLEZA_CTE_INFNF - nDoc - Número
		Dim oUDF4 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF4.TableName = t_Name
		oUDF4.Name = "nDoc"
		oUDF4.Description = "Número "
		oUDF4.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' nDoc is 20 characters wide here and in LORLEZA_CTE_INFOUTROS, so a number copied between the
		' two tables fits in both.
		oUDF4.EditSize = 20
		oUDF4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF4)

		' LORLEZA_CTE_INFNF - dEmi - Data de Emissão
		Dim oUDF5 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF5.TableName = t_Name
		oUDF5.Name = "dEmi"
		oUDF5.Description = "Data de Emissão"
		' Date columns take no EditSize; the type fixes their storage, which is why only the alpha
		' and numeric columns here set one.
		oUDF5.Type = SAPbobsCOM.BoFieldTypes.db_Date
		oUDF5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF5)

		' LORLEZA_CTE_INFNF - vBC - Valor da BC do ICMS
		Dim oUDF6 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF6.TableName = t_Name
		oUDF6.Name = "vBC"
		oUDF6.Description = "Valor da BC do ICMS"
		oUDF6.Type = SAPbobsCOM.BoFieldTypes.db_Float
		' db_Float with st_Sum makes this an amount column, stored and shown with the company's
		' amount decimal places rather than as a plain float.
		oUDF6.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF6)

		' LORLEZA_CTE_INFNF - vICMS - Valor Total do ICMS
		Dim oUDF7 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF7.TableName = t_Name
		oUDF7.Name = "vICMS"
		oUDF7.Description = "Valor Total do ICMS"
		oUDF7.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF7.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF7.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF7)

		' LORLEZA_CTE_INFNF - vBCST - Valor da BC do ICMS ST
		Dim oUDF8 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF8.TableName = t_Name
		oUDF8.Name = "vBCST"
		oUDF8.Description = "Valor da BC do ICMS ST"
		' The ICMS ST base and value columns follow the same amount pattern as vBC and vICMS, so
		' all four tax figures share one precision.
		oUDF8.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF8.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF8.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF8)

		' LORLEZA_CTE_INFNF - vST - Valor Total do ICMS ST
		Dim oUDF9 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF9.TableName = t_Name
		oUDF9.Name = "vST"
		oUDF9.Description = "Valor Total do ICMS ST"
		oUDF9.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF9.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF9.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF9)

		' LORLEZA_CTE_INFNF - vProd - Valor Total dos Produtos
		Dim oUDF10 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF10.TableName = t_Name
		oUDF10.Name = "vProd"
		oUDF10.Description = "Valor Total dos Produtos"
		' vProd and vNF are separate amount columns; nothing in this metadata ties vNF to vProd,
		' so any relation between them is kept by whatever writes the rows.
		oUDF10.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF10.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF10.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF10)

		' LORLEZA_CTE_INFNF - vNF - Valor Total da NF
		Dim oUDF11 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF11.TableName = t_Name
		oUDF11.Name = "vNF"
		oUDF11.Description = "Valor Total da NF"
		oUDF11.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF11.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF11.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF11)

		' LORLEZA_CTE_INFNF - nCFOP - CFOP Predominante
		Dim oUDF12 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF12.TableName = t_Name
		oUDF12.Name = "nCFOP"
		oUDF12.Description = "CFOP Predominante"
		oUDF12.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' Four characters fit a four-digit CFOP such as "5102" with no room for separators; a
		' value written as "5.102" would be five characters and would not fit.
		oUDF12.EditSize = 4
		oUDF12.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF12)

		' LORLEZA_CTE_INFNF - nPeso - Peso total em Kg
		Dim oUDF13 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF13.TableName = t_Name
		oUDF13.Name = "nPeso"
		oUDF13.Description = "Peso total em Kg"
		oUDF13.Type = SAPbobsCOM.BoFieldTypes.db_Float
		' st_Measurement stores the weight with the company's measurement decimals. Kilograms come
		' only from the description, so the column itself holds a bare number.
		oUDF13.SubType = SAPbobsCOM.BoFldSubTypes.st_Measurement
		oUDF13.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF13)

		' LORLEZA_CTE_INFNF - PIN - PIN SUFRAMA
		Dim oUDF14 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF14.TableName = t_Name
		oUDF14.Name = "PIN"
		oUDF14.Description = "PIN SUFRAMA"
		oUDF14.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' The PIN SUFRAMA column is nine characters wide; a longer identifier would be rejected on
		' save.
		oUDF14.EditSize = 9
		oUDF14.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF14)

		' LORLEZA_CTE_INFNF - dPrev - Data prevista de entrega
		Dim oUDF15 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF15.TableName = t_Name
		oUDF15.Name = "dPrev"
		oUDF15.Description = "Data prevista de entrega"
		' dPrev is a date column like dEmi. The identical column in LORLEZA_CTE_INFOUTROS uses the
		' same name and type, so code reading either table can treat the two alike.
		oUDF15.Type = SAPbobsCOM.BoFieldTypes.db_Date
		oUDF15.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF15)

		' LORLEZA_CTE_INFNF - tpUT - Tipo Unidade Transporte
		Dim oUDF16 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF16.TableName = t_Name
		oUDF16.Name = "tpUT"
		oUDF16.Description = "Tipo Unidade Transporte"
		oUDF16.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' One character, the same width as tpUT in LORLEZA_CTE_INFOUTROS and tpUnidTransp in
		' LORLEZA_CTE_INFUNIDTRAN. Widening one without the others lets a longer code fit here that
		' would not fit in the other tables.
		oUDF16.EditSize = 1
		oUDF16.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF16)

		' LORLEZA_CTE_INFNF - DocEntry - Numerador NF
		Dim oUDF17 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF17.TableName = t_Name
		oUDF17.Name = "DocEntry"
		oUDF17.Description = "Numerador NF"
		' db_Numeric with EditSize 10 holds whole numbers of up to ten digits, e.g. 1234567890. It
		' holds no decimals, so it suits an entry number rather than an amount.
		oUDF17.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
		oUDF17.EditSize = 10
		oUDF17.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF17)


		' LORLEZA_CTE_INFNF - ObjType - Tipo NF
		Dim oUDF18 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF18.TableName = t_Name
		' ObjType is stored as text, not a number, so values are compared as strings; "13" and
		' "013" would not match.
		oUDF18.Name = "ObjType"
		oUDF18.Description = "Tipo NF"
		oUDF18.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' 40 characters, the same width as ObjType in LORLEZA_CTE_INFOUTROS.
		oUDF18.EditSize = 40
		oUDF18.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF18)

	End Sub
	' ====================================================================================================


	' ====================================================================================================
	' LORLEZA_CTE_INFOUTROS
	' ====================================================================================================
	Private Sub Create_Fields_LORLEZA_CTE_INFOUTROS()
		' Same pattern as the invoice table: register LORLEZA_CTE_INFOUTROS first, then add each
		' column to it by name.
		Dim t_Name As String = "LORLEZA_CTE_INFOUTROS"

		' LORLEZA_CTE_INFOUTROS
		UserTableController.AddUserTableMD(_Company, t_Name, "Outros documentos", SAPbobsCOM.BoUTBTableType.bott_NoObject)

		' LORLEZA_CTE_INFOUTROS - tpDoc - Tipo de documento originário
		Dim oUDF0 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF0.TableName = t_Name
		oUDF0.Name = "tpDoc"
		oUDF0.Description = "Tipo de documento originário"
		oUDF0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' 254 characters is the widest a regular alpha user field can be. This leaves tpDoc far
		' wider than the short codes it sits beside.
		oUDF0.EditSize = 254
		oUDF0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF0)

		' LORLEZA_CTE_INFOUTROS - descOutros - Descrição quando 99-Outros
		Dim oUDF1 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF1.TableName = t_Name
		oUDF1.Name = "descOutros"
		oUDF1.Description = "Descrição quando 99-Outros"
		oUDF1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' descOutros is a free-text column of up to 100 characters. Its description ties it to
		' rows whose document type is 99, but the metadata does not enforce that link.
		oUDF1.EditSize = 100
		oUDF1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF1)

		' LORLEZA_CTE_INFOUTROS - nDoc - Número
		Dim oUDF2 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF2.TableName = t_Name
		oUDF2.Name = "nDoc"
		oUDF2.Description = "Número"
		oUDF2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		oUDF2.EditSize = 20
		oUDF2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF2)

		' LORLEZA_CTE_INFOUTROS - dEmi - Data de Emissão
		Dim oUDF3 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF3.TableName = t_Name
		oUDF3.Name = "dEmi"
		oUDF3.Description = "Data de Emissão"
		oUDF3.Type = SAPbobsCOM.BoFieldTypes.db_Date
		oUDF3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF3)

		' LORLEZA_CTE_INFOUTROS - vDocFisc - Valor do documento
		Dim oUDF4 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF4.TableName = t_Name
		oUDF4.Name = "vDocFisc"
		oUDF4.Description = "Valor do documento"
		oUDF4.Type = SAPbobsCOM.BoFieldTypes.db_Float
		' vDocFisc is an amount column like the invoice totals, so document values from both
		' tables carry the same decimal precision.
		oUDF4.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
		oUDF4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF4)

		' LORLEZA_CTE_INFOUTROS - dPrev - Data prevista de entrega
		Dim oUDF5 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF5.TableName = t_Name
		oUDF5.Name = "dPrev"
		oUDF5.Description = "Data prevista de entrega"
		oUDF5.Type = SAPbobsCOM.BoFieldTypes.db_Date
		oUDF5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF5)

		' LORLEZA_CTE_INFOUTROS - tpUT - Tipo Unidade Transporte
		Dim oUDF6 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF6.TableName = t_Name
		oUDF6.Name = "tpUT"
		oUDF6.Description = "Tipo Unidade Transporte"
		oUDF6.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' One character, matching tpUT in LORLEZA_CTE_INFNF and tpUnidTransp in
		' LORLEZA_CTE_INFUNIDTRAN.
		oUDF6.EditSize = 1
		oUDF6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF6)

		' LORLEZA_CTE_INFOUTROS - DocEntry - Numerador NF
		Dim oUDF7 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF7.TableName = t_Name
		' Created as U_DocEntry, like the field of the same name in LORLEZA_CTE_INFNF, with the same
		' numeric width of 10.
		oUDF7.Name = "DocEntry"
		oUDF7.Description = "Numerador NF"
		oUDF7.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
		oUDF7.EditSize = 10
		oUDF7.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF7)


		' LORLEZA_CTE_INFOUTROS - ObjType - Tipo NF
		Dim oUDF8 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF8.TableName = t_Name
		oUDF8.Name = "ObjType"
		oUDF8.Description = "Tipo NF"
		oUDF8.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		oUDF8.EditSize = 40
		oUDF8.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF8)

	End Sub
	' ====================================================================================================


	' ====================================================================================================
	' LORLEZA_CTE_INFUNIDTRAN
	' ====================================================================================================
	Private Sub Create_Fields_LORLEZA_CTE_INFUNIDTRAN()
		' Transport-unit table; it follows the same order of registering the table first and
		' adding its columns after.
		Dim t_Name As String = "LORLEZA_CTE_INFUNIDTRAN"

		' LORLEZA_CTE_INFUNIDTRAN
		UserTableController.AddUserTableMD(_Company, t_Name, "Unidades de Transporte", SAPbobsCOM.BoUTBTableType.bott_NoObject)

		' LORLEZA_CTE_INFUNIDTRAN - tpUnidTransp
		Dim oUDF0 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF0.TableName = t_Name
		oUDF0.Name = "tpUnidTransp"
		oUDF0.Description = "Tipo da Unidade de Transporte"
		oUDF0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' A single-character type code, kept the same width as tpUT in the two document tables.
		oUDF0.EditSize = 1
		oUDF0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF0)

		' LORLEZA_CTE_INFUNIDTRAN - idUnidTransp
		Dim oUDF1 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF1.TableName = t_Name
		oUDF1.Name = "idUnidTransp"
		oUDF1.Description = "Identificação da Unidade"
		oUDF1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' Twenty characters for the unit's identification; longer identifiers are rejected on
		' save.
		oUDF1.EditSize = 20
		oUDF1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF1)

		' LORLEZA_CTE_INFUNIDTRAN - qtdRat
		Dim oUDF2 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF2.TableName = t_Name
		oUDF2.Name = "qtdRat"
		oUDF2.Description = "Qtde rateada (Peso,Volume)"
		' qtdRat is one measurement column for either weight or volume. The unit is not stored
		' with it, so readers must know from context which quantity a row holds.
		oUDF2.Type = SAPbobsCOM.BoFieldTypes.db_Float
		oUDF2.SubType = SAPbobsCOM.BoFldSubTypes.st_Measurement
		oUDF2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF2)

		' LORLEZA_CTE_INFUNIDTRAN - CodeDoc - Código documento fiscal
		Dim oUDF4 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF4.TableName = t_Name
		oUDF4.Name = "CodeDoc"
		oUDF4.Description = "Código documento fiscal"
		' CodeDoc is alpha, so leading zeros in a document code such as "00012345" are kept as
		' written.
		oUDF4.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' CodeDoc is 8 characters; ModDoc below keeps the two-character width of mod in
		' LORLEZA_CTE_INFNF.
		oUDF4.EditSize = 8
		oUDF4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF4)

		' LORLEZA_CTE_INFUNIDTRAN - ModDoc - Modelo documento
		Dim oUDF5 As SAPbobsCOM.IUserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		oUDF5.TableName = t_Name
		oUDF5.Name = "ModDoc"
		oUDF5.Description = "Modelo documento"
		oUDF5.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
		' Two characters, the same as mod in LORLEZA_CTE_INFNF.
		oUDF5.EditSize = 2
		oUDF5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(oUDF5)

	End Sub
	' ====================================================================================================


End Class
End Namespace
