' Creates four SAP Business One user tables for CT-e data and adds their columns through the DI
' API metadata objects. The tables are a delivery forecast table, a route passage table, and two
' remark tables. Each method runs in the same order: it registers the table with
' UserTableController.AddUserTableMD, then builds one UserFieldsMD per column from _Company and
' hands it to UserFieldsMDHelper.AddIfNotExists. Every table ends with a DocEntry numeric column
' and an ObjType text column, described as the invoice's numerator and type. The methods share
' only _Company, which must be a connected company before any of them runs.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Logger
Imports Norritec.CTe.Services
Imports Norritec.CTe.Utils

Namespace Controllers
Partial Public Class VersionController

	''' <summary>
	''' Builds the forecast table's columns. There is a one-character period type with two dates, a
	''' one-character time type with two times, then origin, destination, route code, and the
	''' document link pair.
	''' </summary>
	Private Sub Create_Fields_LORLEZA_CTE_PREVENT()
		Dim tableName As String = "LORLEZA_CTE_PREVENT"

		' The table has to exist before fields are added, because each field names it through
		' TableName. As a no-object table it is keyed by the Code and Name columns that SAP adds,
		' and its name is stored with an @ prefix, as @LORLEZA_CTE_PREVENT.
		UserTableController.AddUserTableMD(_Company, tableName, "Previsão de entrega CT-e", BoUTBTableType.bott_NoObject)

		' Each column gets its own UserFieldsMD from GetBusinessObject, with TableName set to the
		' same name passed to AddUserTableMD. SAP stores each user field with a U_ prefix, so this
		' column is read as U_tpPer.
		Dim udo_lista As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista.TableName = tableName
		udo_lista.Name = "tpPer"
		udo_lista.Description = "Tipo período"
		udo_lista.Type = BoFieldTypes.db_Alpha
		' An EditSize of 1 holds a single character, so any period type code written here must be
		' exactly one character long.
		udo_lista.EditSize = 1
		udo_lista.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista)

		Dim udo_lista2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista2.TableName = tableName
		udo_lista2.Name = "d1"
		udo_lista2.Description = "Data 1"
		' A db_Date field with no subtype keeps only a calendar date.
		udo_lista2.Type = BoFieldTypes.db_Date
		udo_lista2.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista2)

		Dim udo_lista3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista3.TableName = tableName
		udo_lista3.Name = "d2"
		udo_lista3.Description = "Data 2"
		udo_lista3.Type = BoFieldTypes.db_Date
		udo_lista3.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista3)

		Dim udo_lista4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista4.TableName = tableName
		udo_lista4.Name = "tpHor"
		udo_lista4.Description = "Tipo horário"
		udo_lista4.Type = BoFieldTypes.db_Alpha
		udo_lista4.EditSize = 1
		udo_lista4.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista4)

		Dim udo_lista5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista5.TableName = tableName
		udo_lista5.Name = "h1"
		udo_lista5.Description = "Hora 1"
		udo_lista5.Type = BoFieldTypes.db_Date
		' The st_Time subtype turns this date-typed field into a time-of-day field. SAP keeps it
		' as hours and minutes in one number, so 14:30 is stored as 1430.
		udo_lista5.SubType = BoFldSubTypes.st_Time
		udo_lista5.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista5)

		Dim udo_lista6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista6.TableName = tableName
		udo_lista6.Name = "h2"
		udo_lista6.Description = "Hora 2"
		udo_lista6.Type = BoFieldTypes.db_Date
		udo_lista6.SubType = BoFldSubTypes.st_Time
		udo_lista6.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista6)

		Dim udo_lista7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista7.TableName = tableName
		udo_lista7.Name = "xOrig"
		udo_lista7.Description = "Origem"
		udo_lista7.Type = BoFieldTypes.db_Alpha
		' Origin and destination each hold at most 15 characters. Longer place names will not fit
		' unless this size is raised.
		udo_lista7.EditSize = 15
		udo_lista7.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista7)

		Dim udo_lista8 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista8.TableName = tableName
		udo_lista8.Name = "xDest"
		udo_lista8.Description = "Destino"
		udo_lista8.Type = BoFieldTypes.db_Alpha
		udo_lista8.EditSize = 15
		udo_lista8.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista8)

		Dim udo_lista9 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista9.TableName = tableName
		udo_lista9.Name = "xRota"
		udo_lista9.Description = "Código da Rota de Entrega"
		udo_lista9.Type = BoFieldTypes.db_Alpha
		' The route code is limited to 10 characters.
		udo_lista9.EditSize = 10
		udo_lista9.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista9)

		Dim udo_lista10 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista10.TableName = tableName
		' This is a user field, so its column is U_DocEntry and stays distinct from the Code and
		' Name key columns. A numeric EditSize of 10 allows up to ten digits.
		udo_lista10.Name = "DocEntry"
		udo_lista10.Description = "Numerador NF"
		udo_lista10.Type = BoFieldTypes.db_Numeric
		udo_lista10.EditSize = 10
		udo_lista10.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista10)

		Dim udo_lista11 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista11.TableName = tableName
		udo_lista11.Name = "ObjType"
		udo_lista11.Description = "Tipo NF"
		' The document type is kept as text of up to 40 characters rather than as a number. Code
		' that joins on it must compare strings.
		udo_lista11.Type = BoFieldTypes.db_Alpha
		udo_lista11.EditSize = 40
		udo_lista11.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista11)
	End Sub

	''' <summary>
	''' Builds the passage table: one passage name of up to 15 characters per row, plus the same
	''' DocEntry and ObjType link columns. Nothing here limits how many rows share one DocEntry, so
	''' a document can list several passages.
	''' </summary>
	Private Sub Create_Fields_LORLEZA_CTE_PASS()
		Dim tableName As String = "LORLEZA_CTE_PASS"

		' As in the forecast method, the table is registered before its fields because each field
		' refers to it by TableName.
		UserTableController.AddUserTableMD(_Company, tableName, "Passagem (Rota)", BoUTBTableType.bott_NoObject)

		Dim udo_lista9 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista9.TableName = tableName
		udo_lista9.Name = "xPass"
		udo_lista9.Description = "Passagem"
		udo_lista9.Type = BoFieldTypes.db_Alpha
		udo_lista9.EditSize = 15
		udo_lista9.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista9)

		Dim udo_lista10 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista10.TableName = tableName
		udo_lista10.Name = "DocEntry"
		udo_lista10.Description = "Numerador NF"
		udo_lista10.Type = BoFieldTypes.db_Numeric
		udo_lista10.EditSize = 10
		udo_lista10.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista10)

		Dim udo_lista11 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista11.TableName = tableName
		udo_lista11.Name = "ObjType"
		udo_lista11.Description = "Tipo NF"
		udo_lista11.Type = BoFieldTypes.db_Alpha
		udo_lista11.EditSize = 40
		udo_lista11.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista11)
	End Sub

	''' <summary>
	''' Builds the contributor remarks table. Each row pairs a field identifier of up to 20
	''' characters with its content of up to 160 characters, and is tied to a document through
	''' DocEntry and ObjType.
	''' </summary>
	Private Sub Create_Fields_LORLEZA_CTE_OBSCONT()
		Dim tableName As String = "LORLEZA_CTE_OBSCONT"

		UserTableController.AddUserTableMD(_Company, tableName, "Obs. interesse do Contribuinte", BoUTBTableType.bott_NoObject)

		Dim udo_lista7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista7.TableName = tableName
		udo_lista7.Name = "xCampo"
		udo_lista7.Description = "Identificação do campo"
		udo_lista7.Type = BoFieldTypes.db_Alpha
		udo_lista7.EditSize = 20
		udo_lista7.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista7)

		Dim udo_lista8 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista8.TableName = tableName
		udo_lista8.Name = "xTexto"
		udo_lista8.Description = "Conteúdo do campo"
		udo_lista8.Type = BoFieldTypes.db_Alpha
		' The content column allows 160 characters here, which is wider than the matching column
		' in the fiscal remarks table.
		udo_lista8.EditSize = 160
		udo_lista8.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista8)

		Dim udo_lista9 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista9.TableName = tableName
		udo_lista9.Name = "DocEntry"
		udo_lista9.Description = "Numerador NF"
		udo_lista9.Type = BoFieldTypes.db_Numeric
		udo_lista9.EditSize = 10
		udo_lista9.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista9)

		Dim udo_lista16 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista16.TableName = tableName
		udo_lista16.Name = "ObjType"
		udo_lista16.Description = "Tipo NF"
		udo_lista16.Type = BoFieldTypes.db_Alpha
		udo_lista16.EditSize = 40
		udo_lista16.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista16)
	End Sub

	''' <summary>
	''' Builds the fiscal remarks table with the same four columns as the contributor table. Only
	''' the content length differs, so code that fills both tables must respect the smaller limit
	''' here.
	''' </summary>
	Private Sub Create_Fields_LORLEZA_CTE_OBSFISCO()
		Dim tableName As String = "LORLEZA_CTE_OBSFISCO"

		UserTableController.AddUserTableMD(_Company, tableName, "Observações interesse do Fisco", BoUTBTableType.bott_NoObject)

		Dim udo_lista7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista7.TableName = tableName
		udo_lista7.Name = "xCampo"
		udo_lista7.Description = "Identificação do campo"
		udo_lista7.Type = BoFieldTypes.db_Alpha
		udo_lista7.EditSize = 20
		udo_lista7.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista7)

		Dim udo_lista8 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista8.TableName = tableName
		udo_lista8.Name = "xTexto"
		udo_lista8.Description = "Conteúdo do campo"
		udo_lista8.Type = BoFieldTypes.db_Alpha
		' Fiscal remark content is capped at 60 characters, against 160 in the contributor table.
		' A text that fits there, such as 100 characters, will not fit here.
		udo_lista8.EditSize = 60
		udo_lista8.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista8)

		Dim udo_lista9 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista9.TableName = tableName
		udo_lista9.Name = "DocEntry"
		udo_lista9.Description = "Numerador NF"
		udo_lista9.Type = BoFieldTypes.db_Numeric
		udo_lista9.EditSize = 10
		udo_lista9.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista9)

		Dim udo_lista16 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
		udo_lista16.TableName = tableName
		udo_lista16.Name = "ObjType"
		udo_lista16.Description = "Tipo NF"
		udo_lista16.Type = BoFieldTypes.db_Alpha
		udo_lista16.EditSize = 40
		udo_lista16.Mandatory = BoYesNoEnum.tNO
		UserFieldsMDHelper.AddIfNotExists(udo_lista16)
	End Sub

End Class
End Namespace
