' Creates the metadata for three SAP Business One user tables that hold CT-e data: who the service
' taker is, the taker's address, and complementary CT-e data. Each method first has
' UserTableController create its table as a plain table with no linked object. It then builds one
' UserFieldsMD per column from _Company and hands it to UserFieldsMDHelper.AddIfNotExists, so a
' table is always created before its fields are added. The methods share only _Company and the
' helpers and touch different tables, so they can run in any order. All three tables end with the
' same DocEntry and ObjType pair, which ties each row to a document of a given type.
Imports Norritec.CTe.Helpers

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Defines the service-taker identification table: a one-character taker code, the tax
        ''' identifiers, names, contacts and the business partner, followed by the document link
        ''' pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_TOMA4()
            Dim tName = "LORLEZA_CTE_TOMA4"
            ' bott_NoObject gives a plain table that is not bound to a user-defined object. Rows
            ' are written directly, not through an object's form or service.
            UserTableController.AddUserTableMD(_Company, tName, "Identificação do tomador", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' GetBusinessObject hands back a new, empty field definition, and every column below
            ' gets its own object. Name is given without the U_ prefix that SAP Business One adds,
            ' so this column is read as U_toma.
            Dim U_toma As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_toma.TableName = tName
            U_toma.Name = "toma"
            U_toma.Description = "Tomador do Serviço"
            U_toma.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_toma.EditSize = 1
            ' Making the field mandatory requires a default value, which the next line supplies.
            ' Rows added without a taker code therefore get "4", the same digit that ends the
            ' table name. EditSize 1 holds exactly that one character.
            U_toma.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
            U_toma.DefaultValue = "4"
            UserFieldsMDHelper.AddIfNotExists(U_toma)

            ' The CNPJ is kept as 14 text characters, which fits the digits without punctuation.
            ' Text keeps leading zeros that a numeric field would drop. CNPJ, CPF and IE are all
            ' optional, so the schema does not force which identifier a row carries.
            Dim U_CNPJ As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_CNPJ.TableName = tName
            U_CNPJ.Name = "CNPJ"
            U_CNPJ.Description = "CNPJ"
            U_CNPJ.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_CNPJ.EditSize = 14
            U_CNPJ.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_CNPJ)

            ' A CPF has 11 digits, so "01234567890" fits exactly; a masked value with dots and a
            ' dash would not.
            Dim U_CPF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_CPF.TableName = tName
            U_CPF.Name = "CPF"
            U_CPF.Description = "CPF"
            U_CPF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_CPF.EditSize = 11
            U_CPF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_CPF)

            Dim U_IE As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_IE.TableName = tName
            U_IE.Name = "IE"
            U_IE.Description = "Inscrição Estadual"
            U_IE.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_IE.EditSize = 14
            U_IE.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_IE)

            ' Legal name and trade name both allow 60 characters.
            Dim U_xNome As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xNome.TableName = tName
            U_xNome.Name = "xNome"
            U_xNome.Description = "Razão Social ou Nome"
            U_xNome.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xNome.EditSize = 60
            U_xNome.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xNome)

            Dim U_xFant As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xFant.TableName = tName
            U_xFant.Name = "xFant"
            U_xFant.Description = "Nome Fantasia"
            U_xFant.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xFant.EditSize = 60
            U_xFant.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xFant)

            Dim U_fone As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_fone.TableName = tName
            U_fone.Name = "fone"
            U_fone.Description = "Telefone"
            U_fone.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_fone.EditSize = 14
            U_fone.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_fone)

            ' Email gets 60 characters, the same width as the name fields.
            Dim U_email As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_email.TableName = tName
            U_email.Name = "email"
            U_email.Description = "Endereço de email"
            U_email.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_email.EditSize = 60
            U_email.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_email)

            ' CardCode is 30 characters wide so it can hold a business partner code.
            Dim U_CardCode As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_CardCode.TableName = tName
            U_CardCode.Name = "CardCode"
            U_CardCode.Description = "Parceiro de negócio"
            U_CardCode.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_CardCode.EditSize = 30
            ' Optional, because a mandatory field needs a default value and no single business
            ' partner code suits every row.
            U_CardCode.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_CardCode)

            ' DocEntry numbering is kept separately per document type, so DocEntry alone can
            ' repeat. Only the pair DocEntry plus ObjType points to one document. EditSize 10
            ' allows entry numbers up to ten digits.
            Dim U_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_DocEntry.TableName = tName
            U_DocEntry.Name = "DocEntry"
            U_DocEntry.Description = "Numerador NF"
            U_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            U_DocEntry.EditSize = 10
            U_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_DocEntry)

            ' ObjType is text rather than a number, so the object type is stored as a code string
            ' up to 40 characters.
            Dim U_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_ObjType.TableName = tName
            U_ObjType.Name = "ObjType"
            U_ObjType.Description = "Tipo NF"
            U_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_ObjType.EditSize = 40
            U_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_ObjType)
        End Sub

        ''' <summary>
        ''' Defines the service taker's address table, following the same create-table-then-fields
        ''' order as the identification table. It ends with the same DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_ENDERTOMA()
            Dim tName = "LORLEZA_CTE_ENDERTOMA"
            UserTableController.AddUserTableMD(_Company, tName, "Endereço do tomador", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim U_xLgr As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xLgr.TableName = tName
            U_xLgr.Name = "xLgr"
            U_xLgr.Description = "Logradouro"
            U_xLgr.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The street line uses 254 characters, the widest alphanumeric size in these tables.
            ' Longer text would need a memo field like xObs.
            U_xLgr.EditSize = 254
            U_xLgr.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xLgr)

            ' The street number is text, not numeric, so values containing letters or leading
            ' zeros are kept as typed.
            Dim U_nro As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_nro.TableName = tName
            U_nro.Name = "nro"
            U_nro.Description = "Número"
            U_nro.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_nro.EditSize = 60
            U_nro.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_nro)

            Dim U_xCpl As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xCpl.TableName = tName
            U_xCpl.Name = "xCpl"
            U_xCpl.Description = "Complemento"
            U_xCpl.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xCpl.EditSize = 60
            U_xCpl.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xCpl)

            Dim U_xBairro As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xBairro.TableName = tName
            U_xBairro.Name = "xBairro"
            U_xBairro.Description = "Bairro"
            U_xBairro.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xBairro.EditSize = 60
            U_xBairro.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xBairro)

            ' The municipality code is stored as seven text characters, matching the 7-digit IBGE
            ' code. xMun holds the matching name.
            Dim U_cMun As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_cMun.TableName = tName
            U_cMun.Name = "cMun"
            U_cMun.Description = "Município (IBGE)"
            U_cMun.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_cMun.EditSize = 7
            U_cMun.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_cMun)

            Dim U_xMun As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xMun.TableName = tName
            U_xMun.Name = "xMun"
            U_xMun.Description = "Nome do município"
            U_xMun.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xMun.EditSize = 60
            U_xMun.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xMun)

            ' The CEP has 8 characters, so it fits the postal code digits without the hyphen:
            ' "01001000" fits, but "01001-000" does not.
            Dim U_CEP As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_CEP.TableName = tName
            U_CEP.Name = "CEP"
            U_CEP.Description = "CEP"
            U_CEP.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_CEP.EditSize = 8
            U_CEP.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_CEP)

            ' Two characters hold the state abbreviation.
            Dim U_UF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_UF.TableName = tName
            U_UF.Name = "UF"
            U_UF.Description = "UF"
            U_UF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_UF.EditSize = 2
            U_UF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_UF)

            ' The country code is four text characters for the BACEN code, and xPais holds the
            ' country name.
            Dim U_cPais As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_cPais.TableName = tName
            U_cPais.Name = "cPais"
            U_cPais.Description = "Código do país (BACEN)"
            U_cPais.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_cPais.EditSize = 4
            U_cPais.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_cPais)

            Dim U_xPais As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xPais.TableName = tName
            U_xPais.Name = "xPais"
            U_xPais.Description = "Nome país"
            U_xPais.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xPais.EditSize = 60
            U_xPais.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xPais)

            ' This is the same document link pair as in the taker identification table, with
            ' identical type and size. A taker row and its address row can therefore be matched on
            ' equal DocEntry and ObjType values.
            Dim U_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_DocEntry.TableName = tName
            U_DocEntry.Name = "DocEntry"
            U_DocEntry.Description = "Numerador NF"
            U_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            U_DocEntry.EditSize = 10
            U_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_DocEntry)

            Dim U_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_ObjType.TableName = tName
            U_ObjType.Name = "ObjType"
            U_ObjType.Description = "Tipo NF"
            U_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_ObjType.EditSize = 40
            U_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_ObjType)
        End Sub

        ''' <summary>
        ''' Defines the complementary-data table. It holds the transport and service
        ''' characteristics, the issuing employee, the freight calculation origin and destination,
        ''' free-form observations, and the document link pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_COMPL()
            Dim tName = "LORLEZA_CTE_COMPL"
            UserTableController.AddUserTableMD(_Company, tName, "Dados complementares do CT-e", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' The transport characteristic allows 15 characters and the service characteristic
            ' below allows 30. Longer input must be cut before it is written.
            Dim U_xCaracAd As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xCaracAd.TableName = tName
            U_xCaracAd.Name = "xCaracAd"
            U_xCaracAd.Description = "Característica adi. transp."
            U_xCaracAd.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xCaracAd.EditSize = 15
            U_xCaracAd.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xCaracAd)

            Dim U_xCaracSer As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xCaracSer.TableName = tName
            U_xCaracSer.Name = "xCaracSer"
            U_xCaracSer.Description = "Característica adi. serviço"
            U_xCaracSer.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xCaracSer.EditSize = 30
            U_xCaracSer.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xCaracSer)

            ' The issuing employee is stored as text of up to 20 characters, not as a reference to
            ' an employee record.
            Dim U_xEmi As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xEmi.TableName = tName
            U_xEmi.Name = "xEmi"
            U_xEmi.Description = "Funcionário emissor do CTe"
            U_xEmi.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_xEmi.EditSize = 20
            U_xEmi.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xEmi)

            ' Origin and destination for the freight calculation are free text of up to 40
            ' characters each. They are not linked to the 7-character municipality codes used in
            ' the address table.
            Dim U_origCalc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_origCalc.TableName = tName
            U_origCalc.Name = "origCalc"
            U_origCalc.Description = "Mun. origem p/cálculo frete"
            U_origCalc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_origCalc.EditSize = 40
            U_origCalc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_origCalc)

            Dim U_destCalc As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_destCalc.TableName = tName
            U_destCalc.Name = "destCalc"
            U_destCalc.Description = "Mun. destino p/cálculo frete"
            U_destCalc.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_destCalc.EditSize = 40
            U_destCalc.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_destCalc)

            ' db_Memo has no fixed width, so no EditSize is set. Observations are the only
            ' unbounded column across the three tables.
            Dim U_xObs As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_xObs.TableName = tName
            U_xObs.Name = "xObs"
            U_xObs.Description = "Observações Gerais"
            U_xObs.Type = SAPbobsCOM.BoFieldTypes.db_Memo
            U_xObs.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_xObs)

            ' This is the same document link pair again, so the complementary data joins the taker
            ' tables through equal DocEntry and ObjType values.
            Dim U_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_DocEntry.TableName = tName
            U_DocEntry.Name = "DocEntry"
            U_DocEntry.Description = "Numerador NF"
            U_DocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            U_DocEntry.EditSize = 10
            U_DocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_DocEntry)

            Dim U_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            U_ObjType.TableName = tName
            U_ObjType.Name = "ObjType"
            U_ObjType.Description = "Tipo NF"
            U_ObjType.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            U_ObjType.EditSize = 40
            U_ObjType.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(U_ObjType)
        End Sub
    End Class
End Namespace
