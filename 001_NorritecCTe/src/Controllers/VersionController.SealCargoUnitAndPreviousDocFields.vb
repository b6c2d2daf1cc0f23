' Sets up, in the SAP Business One company database, five user tables for CT-e data and their user
' fields: seals of transport and cargo units, cargo units, issuers of earlier documents, and
' earlier paper and electronic documents. Each method registers its table through
' UserTableController.AddUserTableMD, then builds one UserFieldsMD per field from _Company and
' passes it to Helpers.UserFieldsMDHelper.AddIfNotExists. The only state the methods share is the
' _Company connection. Within each method the table is registered before any field, because every
' field's TableName points at that table. Fields repeated across tables (CodeUT, CodeEmissor,
' DocEntry, ObjType) carry the same type and size in each table.
Namespace Controllers
Partial Public Class VersionController
#Region "UF_CTE_LACUNIDTRAN"
    ''' <summary>
    ''' Builds the seal table, where each row pairs a seal number with the codes of the transport
    ''' unit and the cargo unit it belongs to. All three fields are optional text fields.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_LACUNIDTRAN()

        ' One string names the table and is assigned to every field's TableName, so the table and
        ' its fields cannot drift apart when the name changes.
        Dim countItemTables As String = "LORLEZA_CTE_LACUNIDTRAN"

        ' bott_NoObject creates a plain table that is not bound to a user-defined object; its rows
        ' are keyed by the table's standard Code and Name columns. Keep the description within 30
        ' characters, the length the DI API allows for user table descriptions.
        UserTableController.AddUserTableMD(_Company, countItemTables, "Lacres Unidades Transp/Carga", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' Each field gets its own UserFieldsMD from GetBusinessObject, so properties set for one
        ' field do not carry over to the next.
        Dim ufAdd_cLotNFE As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_cLotNFE.TableName = countItemTables
        ufAdd_cLotNFE.Name = "nLacre"
        ufAdd_cLotNFE.Description = "Número do lacre"
        ufAdd_cLotNFE.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Seal numbers are stored as text of up to 20 characters; a longer value does not fit the
        ' column.
        ufAdd_cLotNFE.EditSize = 20
        ufAdd_cLotNFE.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_cLotNFE)

        Dim ufAdd_CodeUT As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CodeUT.TableName = countItemTables
        ufAdd_CodeUT.Name = "CodeUT"
        ufAdd_CodeUT.Description = "Código Unidade Transporte"
        ufAdd_CodeUT.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' CodeUT holds a code of at most 8 characters, the same width used for CodeUT in
        ' LORLEZA_CTE_INFUNIDCARG.
        ufAdd_CodeUT.EditSize = 8
        ufAdd_CodeUT.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CodeUT)

        Dim ufAdd_CodeUC As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CodeUC.TableName = countItemTables
        ufAdd_CodeUC.Name = "CodeUC"
        ufAdd_CodeUC.Description = "Código Unidade Carga"
        ufAdd_CodeUC.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' CodeUC has the same 8-character width as CodeUT, so unit codes of either kind fit in
        ' either column.
        ufAdd_CodeUC.EditSize = 8
        ufAdd_CodeUC.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CodeUC)

    End Sub

#End Region

#Region "UF_CTE_INFUNIDCARG"
    ''' <summary>
    ''' Builds the cargo unit table. Each row describes one unit and holds its share of the load,
    ''' the document it belongs to (CodeDoc, ModDoc) and the transport unit that carries it
    ''' (CodeUT).
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFUNIDCARG()

        Dim countItemTables As String = "LORLEZA_CTE_INFUNIDCARG"

        UserTableController.AddUserTableMD(_Company, countItemTables, "Unidades de Carga", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim ufAdd_tpUnidCarg As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_tpUnidCarg.TableName = countItemTables
        ufAdd_tpUnidCarg.Name = "tpUnidCarga"
        ufAdd_tpUnidCarg.Description = "Tipo da Unidade de Carga"
        ufAdd_tpUnidCarg.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The unit type is stored as a single character code.
        ufAdd_tpUnidCarg.EditSize = 1
        ufAdd_tpUnidCarg.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_tpUnidCarg)

        Dim ufAdd_idUnidCarga As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_idUnidCarga.TableName = countItemTables
        ufAdd_idUnidCarga.Name = "idUnidCarga"
        ufAdd_idUnidCarga.Description = "Identificação Unidade de Carga"
        ufAdd_idUnidCarga.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The unit identification allows 20 characters, the same width as the seal number in
        ' LORLEZA_CTE_LACUNIDTRAN.
        ufAdd_idUnidCarga.EditSize = 20
        ufAdd_idUnidCarga.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_idUnidCarga)

        Dim ufAdd_qtdRat As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_qtdRat.TableName = countItemTables
        ufAdd_qtdRat.Name = "qtdRat"
        ufAdd_qtdRat.Description = "Qtde rateada (Peso,Volume)"
        ' db_Float with the st_Measurement subtype stores a decimal whose number of decimal places
        ' follows the company's measurement precision setting. No EditSize is set because a float
        ' column has a fixed size.
        ufAdd_qtdRat.Type = SAPbobsCOM.BoFieldTypes.db_Float
        ufAdd_qtdRat.SubType = SAPbobsCOM.BoFldSubTypes.st_Measurement
        ufAdd_qtdRat.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_qtdRat)

        Dim ufAdd_codeDoc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_codeDoc.TableName = countItemTables
        ufAdd_codeDoc.Name = "CodeDoc"
        ufAdd_codeDoc.Description = "Código documento fiscal"
        ufAdd_codeDoc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' CodeDoc is 8 characters wide, like the other code columns in these tables, so one width
        ' fits every cross-table code.
        ufAdd_codeDoc.EditSize = 8
        ufAdd_codeDoc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_codeDoc)

        Dim ufAdd_modDoc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_modDoc.TableName = countItemTables
        ufAdd_modDoc.Name = "ModDoc"
        ufAdd_modDoc.Description = "Modelo documento"
        ufAdd_modDoc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The document model is held as a two-character text code.
        ufAdd_modDoc.EditSize = 2
        ufAdd_modDoc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_modDoc)

        Dim ufAdd_CodeUT As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CodeUT.TableName = countItemTables
        ufAdd_CodeUT.Name = "CodeUT"
        ufAdd_CodeUT.Description = "Código Unidade Transporte"
        ufAdd_CodeUT.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' CodeUT has size 8 here and in LORLEZA_CTE_LACUNIDTRAN. Keep the two equal so a code
        ' copied between the tables is not cut off.
        ufAdd_CodeUT.EditSize = 8
        ufAdd_CodeUT.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CodeUT)

    End Sub

#End Region

#Region "UF_CTE_EMIDOCANT"
    ''' <summary>
    ''' Holds the issuers of earlier documents. The LORLEZA_CTE_IDDOCANTPAP and
    ''' LORLEZA_CTE_IDDOCANTELE rows point to an issuer through CodeEmissor.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_EMIDOCANT()

        ' This table is the target of the CodeEmissor columns in both earlier-document tables. Its
        ' row codes must therefore fit the 8 characters those columns allow.
        Dim countItemTables As String = "LORLEZA_CTE_EMIDOCANT"

        UserTableController.AddUserTableMD(_Company, countItemTables, "Emissor documentos anteriores", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim ufAdd_cardCode As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_cardCode.TableName = countItemTables
        ufAdd_cardCode.Name = "CardCode"
        ufAdd_cardCode.Description = "Parceiro de negócio"
        ufAdd_cardCode.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_cardCode.EditSize = 30
        ' Every issuer row must name a business partner. The field is not marked mandatory
        ' because a mandatory user field needs a default value, and no partner code suits all rows.
        ufAdd_cardCode.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_cardCode)

        Dim ufAdd_CNPJ As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CNPJ.TableName = countItemTables
        ufAdd_CNPJ.Name = "CNPJ"
        ufAdd_CNPJ.Description = "CNPJ"
        ufAdd_CNPJ.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The CNPJ column is exactly 14 characters, so only the bare digits fit. A formatted value
        ' such as "00.000.000/0000-00" has 18 characters and would not fit.
        ufAdd_CNPJ.EditSize = 14
        ufAdd_CNPJ.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CNPJ)

        Dim ufAdd_CPF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CPF.TableName = countItemTables
        ufAdd_CPF.Name = "CPF"
        ufAdd_CPF.Description = "CPF"
        ufAdd_CPF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The CPF column is 11 characters, room for the digits alone; the punctuated form
        ' "000.000.000-00" needs 14. CNPJ and CPF are both optional, so an issuer row may carry
        ' either one.
        ufAdd_CPF.EditSize = 11
        ufAdd_CPF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CPF)

        Dim ufAdd_IE As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_IE.TableName = countItemTables
        ufAdd_IE.Name = "IE"
        ufAdd_IE.Description = "Inscrição Estadual"
        ufAdd_IE.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The state registration is stored as text of up to 14 characters.
        ufAdd_IE.EditSize = 14
        ufAdd_IE.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_IE)

        Dim ufAdd_UF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_UF.TableName = countItemTables
        ufAdd_UF.Name = "UF"
        ufAdd_UF.Description = "Sigla da UF"
        ufAdd_UF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The state is stored as its two-letter abbreviation.
        ufAdd_UF.EditSize = 2
        ufAdd_UF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_UF)

        Dim ufAdd_xNome As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_xNome.TableName = countItemTables
        ufAdd_xNome.Name = "xNome"
        ufAdd_xNome.Description = "Razão Social ou Nome"
        ufAdd_xNome.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The legal or personal name is limited to 60 characters; longer names must be shortened
        ' before they are stored.
        ufAdd_xNome.EditSize = 60
        ufAdd_xNome.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_xNome)

        Dim ufAdd_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_DocEntry.TableName = countItemTables
        ufAdd_DocEntry.Name = "DocEntry"
        ufAdd_DocEntry.Description = "Numerador NF"
        ' DocEntry is an integer column, while ObjType beside it is text. This pair has the same
        ' type and size in all three tables that carry it, so rows can be matched on it across
        ' them.
        ufAdd_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        ufAdd_DocEntry.EditSize = 10
        ufAdd_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_DocEntry)

        Dim ufAdd_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_ObjType.TableName = countItemTables
        ufAdd_ObjType.Name = "ObjType"
        ufAdd_ObjType.Description = "Tipo NF"
        ufAdd_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' ObjType is 40 characters wide here and in both earlier-document tables; change all three
        ' together.
        ufAdd_ObjType.EditSize = 40
        ufAdd_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_ObjType)

    End Sub

#End Region

#Region "UF_CTE_IDDOCANTPAP"
    ''' <summary>
    ''' Builds the table of earlier paper documents. Each row holds type, series, sub-series, number
    ''' and issue date, plus CodeEmissor pointing to a row of LORLEZA_CTE_EMIDOCANT and the
    ''' DocEntry/ObjType pair.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_IDDOCANTPAP()

        Dim countItemTables As String = "LORLEZA_CTE_IDDOCANTPAP"

        UserTableController.AddUserTableMD(_Company, countItemTables, "Documentos anteriores em papel", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim ufAdd_tpDoc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_tpDoc.TableName = countItemTables
        ufAdd_tpDoc.Name = "tpDoc"
        ufAdd_tpDoc.Description = "Tipo do Documento"
        ufAdd_tpDoc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Document type, series and sub-series are short text codes of 2, 3 and 2 characters, so
        ' leading zeros such as "01" are kept.
        ufAdd_tpDoc.EditSize = 2
        ufAdd_tpDoc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_tpDoc)

        Dim ufAdd_serie As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_serie.TableName = countItemTables
        ufAdd_serie.Name = "serie"
        ufAdd_serie.Description = "Série do Documento Fiscal"
        ufAdd_serie.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_serie.EditSize = 3
        ufAdd_serie.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_serie)

        Dim ufAdd_subser As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_subser.TableName = countItemTables
        ufAdd_subser.Name = "subser"
        ufAdd_subser.Description = "Sub Série do Documento Fiscal"
        ufAdd_subser.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_subser.EditSize = 2
        ufAdd_subser.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_subser)

        Dim ufAdd_nDoc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_nDoc.TableName = countItemTables
        ufAdd_nDoc.Name = "nDoc"
        ufAdd_nDoc.Description = "Número do Documento Fiscal"
        ' The document number is text, not numeric, so a number written as "000123" keeps its
        ' leading zeros instead of becoming 123. It allows up to 20 characters.
        ufAdd_nDoc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_nDoc.EditSize = 20
        ufAdd_nDoc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_nDoc)

        Dim ufAdd_dEmi As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_dEmi.TableName = countItemTables
        ufAdd_dEmi.Name = "dEmi"
        ufAdd_dEmi.Description = "Data de emissão"
        ' A db_Date field takes no EditSize; it stores a date only.
        ufAdd_dEmi.Type = SAPbobsCOM.BoFieldTypes.db_Date
        ufAdd_dEmi.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_dEmi)

        Dim ufAdd_CodeEmissor As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CodeEmissor.TableName = countItemTables
        ufAdd_CodeEmissor.Name = "CodeEmissor"
        ufAdd_CodeEmissor.Description = "Código Emissor"
        ufAdd_CodeEmissor.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' CodeEmissor is 8 characters in both this table and LORLEZA_CTE_IDDOCANTELE. Keep the two
        ' equal so the same issuer code fits in either table.
        ufAdd_CodeEmissor.EditSize = 8
        ufAdd_CodeEmissor.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CodeEmissor)

        Dim ufAdd_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_DocEntry.TableName = countItemTables
        ufAdd_DocEntry.Name = "DocEntry"
        ufAdd_DocEntry.Description = "Numerador NF"
        ufAdd_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        ' Same DocEntry definition as in the issuer table, integer with EditSize 10.
        ufAdd_DocEntry.EditSize = 10
        ufAdd_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_DocEntry)

        Dim ufAdd_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_ObjType.TableName = countItemTables
        ufAdd_ObjType.Name = "ObjType"
        ufAdd_ObjType.Description = "Tipo NF"
        ufAdd_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_ObjType.EditSize = 40
        ufAdd_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_ObjType)

    End Sub

#End Region

#Region "UF_CTE_IDDOCANTELE"
    ''' <summary>
    ''' Builds the table of earlier electronic documents. These are identified by their access key
    ''' alone and carry CodeEmissor and the DocEntry/ObjType pair with the same definitions as the
    ''' paper table.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_IDDOCANTELE()

        Dim countItemTables As String = "LORLEZA_CTE_IDDOCANTELE"

        ' The description is abbreviated, which keeps it within the 30 characters allowed for user
        ' table descriptions.
        UserTableController.AddUserTableMD(_Company, countItemTables, "Docs anteriores Eletrônicos", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        'chave
        Dim ufAdd_chave As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_chave.TableName = countItemTables
        ufAdd_chave.Name = "chave"
        ufAdd_chave.Description = "Chave de acesso do CT-e"
        ufAdd_chave.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The access key of Brazilian electronic fiscal documents is 44 digits. That is far more
        ' than the 19 digits a 64-bit integer can hold, so it is kept as 44 characters of text,
        ' which also keeps any leading zeros.
        ufAdd_chave.EditSize = 44
        ufAdd_chave.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_chave)

        Dim ufAdd_CodeEmissor As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_CodeEmissor.TableName = countItemTables
        ufAdd_CodeEmissor.Name = "CodeEmissor"
        ufAdd_CodeEmissor.Description = "Código do emissor"
        ufAdd_CodeEmissor.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Same 8-character width as CodeEmissor in the paper table; the two must stay equal.
        ufAdd_CodeEmissor.EditSize = 8
        ufAdd_CodeEmissor.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_CodeEmissor)

        Dim ufAdd_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_DocEntry.TableName = countItemTables
        ufAdd_DocEntry.Name = "DocEntry"
        ufAdd_DocEntry.Description = "Numerador NF"
        ufAdd_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        ufAdd_DocEntry.EditSize = 10
        ufAdd_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_DocEntry)

        Dim ufAdd_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ufAdd_ObjType.TableName = countItemTables
        ufAdd_ObjType.Name = "ObjType"
        ufAdd_ObjType.Description = "Tipo NF"
        ufAdd_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ufAdd_ObjType.EditSize = 40
        ' Every field in this table is optional, so a row can be saved with only the access key
        ' filled.
        ufAdd_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(ufAdd_ObjType)

    End Sub

#End Region

End Class
End Namespace
