' Defines the database layout that holds a CT-e's identification and header data in a company
' database reached through the SAP Business One DI API. The single method first registers one user
' table, then builds one user-field definition per column and hands each one to
' UserFieldsMDHelper.AddIfNotExists. Every field definition comes from the shared _Company
' connection, so that connection must already be open before the method runs. The table has to be
' registered before any of its fields, because every field definition points at it through
' TableName.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Builds the identification table and its columns in one pass, in a fixed order: the table,
    ''' then access-key parts, issue data, route, parties, amounts and finally the link back to a
    ''' source document. It returns nothing and reads no return codes itself, so any error reporting
    ''' depends on the two helpers it calls.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_IDE()

        ' One name is used for the table registration and for every field's TableName, so renaming
        ' the table means changing only this value.
        Dim Table As String = "LORLEZA_CTE_IDE"

        Dim Descricao As String = "Identificação do CT-e"
        ' bott_NoObject registers a plain user table that is not tied to a registered UDO. This
        ' call must stay ahead of the field definitions below, since each of them names this
        ' table.
        UserTableController.AddUserTableMD(_Company, Table, Descricao, BoUTBTableType.bott_NoObject)

        ' Declared once and reassigned for every field. Properties set on an earlier definition
        ' never reach the next field, because each assignment replaces the object rather than
        ' reusing it.
        Dim FieldDef As SAPbobsCOM.UserFieldsMD
        '--------------CT-e-----------------------------
        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        ' Each block starts from a new UserFieldsMD so that settings such as SubType, DefaultValue
        ' or ValidValues stay with their own field. If one object were reused, the st_Time subtype
        ' set for hEmi would be carried into tpImp, for example.
        FieldDef.TableName = Table
        FieldDef.Name = "chCte"
        FieldDef.Description = "Chave de acesso CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' 44 characters fits a complete CT-e access key, which is a run of 44 digits. Storing it
        ' as text keeps any leading zeros.
        FieldDef.EditSize = 44
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cUF"
        FieldDef.Description = "UF do emitente do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Two characters hold the state code used as the first part of the access key.
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cCT"
        FieldDef.Description = "Senha Chave de Acesso "
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Eight characters for the numeric code that forms part of the access key.
        FieldDef.EditSize = 8
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "CFOP"
        FieldDef.Description = "CFOP"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' A CFOP is a four-digit fiscal operation code. It is kept as text, so a value such as
        ' "5353" is stored exactly as entered.
        FieldDef.EditSize = 4
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "natOp"
        FieldDef.Description = "Natureza da Operação"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 60
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "forPag"
        FieldDef.Description = "Forma de pagamento do serviço"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "mod"
        FieldDef.Description = "Modelo do documento fiscal"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "serie"
        FieldDef.Description = "Série do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Series and number are alphanumeric rather than numeric, so a zero-padded series such as
        ' "001" keeps its padding instead of becoming 1.
        FieldDef.EditSize = 3
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "nCT"
        FieldDef.Description = "Número do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Nine characters fit the full document number range, up to 999999999.
        FieldDef.EditSize = 9
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "dEmi"
        FieldDef.Description = "Data emissão CT-e "
        ' A plain date with no subtype stores only the calendar day. The issue time goes into
        ' hEmi.
        FieldDef.Type = BoFieldTypes.db_Date
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "hEmi"
        FieldDef.Description = "Hora emissão CT-e "
        FieldDef.Type = BoFieldTypes.db_Date
        ' In the DI API a time column is a db_Date field with the st_Time subtype. Without this
        ' subtype, the column would hold a date instead of a time of day.
        FieldDef.SubType = BoFldSubTypes.st_Time
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpImp"
        FieldDef.Description = "Formato de impressão do DACTE"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpEmis"
        FieldDef.Description = "Forma de emissão do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cDV"
        FieldDef.Description = "Digito chave de acesso do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' One character for the check digit that closes the 44-digit access key. Together with
        ' cUF, cCT, mod, serie and nCT, it splits out parts of the key held whole in chCte.
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpAmb"
        FieldDef.Description = "Tipo do Ambiente"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Single-character code fields such as this one hold one code letter or digit each. They
        ' set no ValidValues list, so the database does not restrict which character is stored.
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpCTe"
        FieldDef.Description = "Tipo do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "procEmi"
        FieldDef.Description = "Software de emissão do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "verProc"
        FieldDef.Description = "Versão do processo de emissão"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 20
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "refCTE"
        FieldDef.Description = "Chave do CT-e referenciado"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Sized like chCte, so it can store a complete access key of another CT-e.
        FieldDef.EditSize = 44
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cMunEnv"
        FieldDef.Description = "Município de envio CT-e (IBGE)"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Seven characters match an IBGE municipality code. The matching name and state code go in
        ' xMunEnv and UFEnv.
        FieldDef.EditSize = 7
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xMunEnv"
        FieldDef.Description = "Nome Município de envio CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 60
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "UFEnv"
        FieldDef.Description = "UF de envio do CT-e"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "modal"
        FieldDef.Description = "Modal"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpServ"
        FieldDef.Description = "Tipo do Serviço"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cMunIni"
        FieldDef.Description = "Mun. início prestação (IBGE)"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' The start and end of the service each get the same set of three columns as the sending
        ' municipality: a seven-character IBGE code, a name of up to 60 characters and a
        ' two-letter state.
        FieldDef.EditSize = 7
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xMunIni"
        FieldDef.Description = "Nome do Mun. início prestação"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 60
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "UFIni"
        FieldDef.Description = "UF do início da prestação"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "cMunFim"
        FieldDef.Description = "Mun. término prestação (IBGE)"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 7
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xMunFim"
        FieldDef.Description = "Nome Mun. término prestação"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 60
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "UFFim"
        FieldDef.Description = "UF do término da prestação"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 2
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "retira"
        ' This description is exactly 30 characters long. That is the limit the DI API places on
        ' user-field descriptions, which is why several descriptions in this method are
        ' abbreviated.
        FieldDef.Description = "Retira Aeroporto,Filial,Porto?"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xDetRetira"
        FieldDef.Description = "Detalhes do retira"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' 160 characters allow free-text details that go with the one-character retira flag above.
        FieldDef.EditSize = 160
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "dCont"
        FieldDef.Description = "Data contingência"
        ' The contingency date and time are split in two, like dEmi and hEmi, with hCont carrying
        ' the st_Time subtype.
        FieldDef.Type = BoFieldTypes.db_Date
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "hCont"
        FieldDef.Description = "Hora contingência"
        FieldDef.Type = BoFieldTypes.db_Date
        FieldDef.SubType = BoFldSubTypes.st_Time
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xJust"
        FieldDef.Description = "Justificativa contingência"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' 254 is the largest text size used here. Longer free text, such as infAdFisco, uses a
        ' memo field instead.
        FieldDef.EditSize = 254
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "toma"
        FieldDef.Description = "Tomador do Serviço"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "rem"
        FieldDef.Description = "Remetente do Serviço"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        ' rem is the first mandatory field and defaults to "1". The three party flags that follow
        ' also are mandatory but default to "0", so a new row marks the sender with 1 and the
        ' others with 0 unless values are supplied.
        FieldDef.DefaultValue = "1"
        ' Each mandatory field sets a DefaultValue just above its Mandatory line, so rows written
        ' without that column still get a value.
        FieldDef.Mandatory = BoYesNoEnum.tYES
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "exped"
        FieldDef.Description = "Expedidor da Carga"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        ' Same pattern as rem, with a default of "0".
        FieldDef.DefaultValue = "0"
        FieldDef.Mandatory = BoYesNoEnum.tYES
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "receb"
        FieldDef.Description = "Recebedor"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        ' Same pattern as exped, with a default of "0".
        FieldDef.DefaultValue = "0"
        FieldDef.Mandatory = BoYesNoEnum.tYES
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "dest"
        FieldDef.Description = "Destinatário"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        ' Same pattern as receb, with a default of "0".
        FieldDef.DefaultValue = "0"
        FieldDef.Mandatory = BoYesNoEnum.tYES
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "tpDocNf"
        FieldDef.Description = "Tipo de documento"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "vTPrest"
        FieldDef.Description = "Valor Total Prestação Serviço"
        ' Money columns use db_Float with the st_Sum subtype, which gives them the company's
        ' amount precision rather than a free floating-point format.
        FieldDef.Type = BoFieldTypes.db_Float
        FieldDef.SubType = BoFldSubTypes.st_Sum
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "vRec"
        FieldDef.Description = "Valor a Receber"
        FieldDef.Type = BoFieldTypes.db_Float
        ' Same amount format as vTPrest.
        FieldDef.SubType = BoFldSubTypes.st_Sum
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "vTotTrib"
        FieldDef.Description = "Valor Total dos Tributos"
        FieldDef.Type = BoFieldTypes.db_Float
        ' Same amount format as vTPrest.
        FieldDef.SubType = BoFldSubTypes.st_Sum
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "infAdFisco"
        FieldDef.Description = "Inf adicionais interesse Fisco"
        ' Memo fields take no EditSize, which lets this column hold text longer than the
        ' 254-character alpha fields.
        FieldDef.Type = BoFieldTypes.db_Memo
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "vCarga"
        FieldDef.Description = "Valor total da carga"
        FieldDef.Type = BoFieldTypes.db_Float
        ' Cargo value uses the same st_Sum amount format as the service totals above.
        FieldDef.SubType = BoFldSubTypes.st_Sum
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "proPred"
        FieldDef.Description = "Produto predominante"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 60
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "xOutCat"
        FieldDef.Description = "Outras características carga"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 30
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "chCteComp"
        FieldDef.Description = "Chave do CT-e complementado"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Sized for a full access key, like chCte and refCTE.
        FieldDef.EditSize = 44
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "chCteAnu"
        FieldDef.Description = "Chave do CT-e a ser anulado"
        FieldDef.Type = BoFieldTypes.db_Alpha
        ' Same 44-character key format as chCteComp.
        FieldDef.EditSize = 44
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "dEmiDecAnu"
        FieldDef.Description = "Dt emissão declaração tomador"
        FieldDef.Type = BoFieldTypes.db_Date
        ' A plain date column, like dEmi, with no matching time field.
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "CteImp"
        FieldDef.Description = "DACT-e impresso?"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 1
        ' The default must be one of the valid values defined below. "N" means a new row starts as
        ' not printed.
        FieldDef.DefaultValue = "N"
        ' The ValidValues collection starts with one empty entry. Setting Value and Description
        ' fills that entry, and Add() then appends a fresh one for the next pair.
        FieldDef.ValidValues.Description = "Sim"
        FieldDef.ValidValues.Value = "Y"
        FieldDef.ValidValues.Add()
        ' The second pair fills the entry created by the Add() call above and needs no Add() of
        ' its own. The result is exactly two allowed values, "Y" and "N".
        FieldDef.ValidValues.Description = "Não"
        FieldDef.ValidValues.Value = "N"
        ' Mandatory together with the default "N" means every row carries either "Y" or "N" for
        ' this flag.
        FieldDef.Mandatory = BoYesNoEnum.tYES
        UserFieldsMDHelper.AddIfNotExists(FieldDef)

        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        FieldDef.Name = "DocEntry"
        FieldDef.Description = "Numerador NF"
        ' A numeric column of size 10 holds the entry number of the source invoice record. Storing
        ' it as a number lets it be compared directly with numeric document keys.
        FieldDef.Type = BoFieldTypes.db_Numeric
        FieldDef.EditSize = 10
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)


        FieldDef = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
        FieldDef.TableName = Table
        ' Paired with DocEntry, this text field records which kind of document the entry number
        ' refers to. A row needs both values to point back at one specific source record.
        FieldDef.Name = "ObjType"
        FieldDef.Description = "Tipo de NF"
        FieldDef.Type = BoFieldTypes.db_Alpha
        FieldDef.EditSize = 40
        FieldDef.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(FieldDef)
    End Sub

End Class
End Namespace
