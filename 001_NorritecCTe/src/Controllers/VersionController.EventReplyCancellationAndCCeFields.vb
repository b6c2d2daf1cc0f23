' Defines the database layout for three SAP Business One user tables: replies to CT-e events, CT-e
' cancellations and inutilizações, and CC-e records. Each method first registers its table through
' UserTableController.AddUserTableMD on the shared _Company connection. It then builds one
' UserFieldsMD per column and passes each one to Helpers.UserFieldsMDHelper.AddIfNotExists. The
' methods do not call each other, but inside each one the table call must come before its fields,
' because every field names that table. All three tables end with the same DocEntry and ObjType
' pair, so rows in any of them can be tied back to a source document in the same way.
Imports SAPbobsCOM

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Builds the table that stores what comes back for a CT-e event: identification, status,
    ''' receipt data, both XML payloads, an ordering number, a flag for delivery to the business
    ''' partner, and the document link.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_RETEVECTE()

        ' Used both as the table name and as the TableName of every field below, so changing it
        ' here moves the whole set together.
        Dim _TableName = "LORLEZA_CTE_RETEVECTE"

        ' The table is registered before any field is built. bott_NoObject makes it a plain user
        ' table that is not bound to a user-defined object.
        UserTableController.AddUserTableMD(_Company, _TableName, "Retornos dos eventos CT-e",
                                            SAPbobsCOM.BoUTBTableType.bott_NoObject)

        'Tipo Evento
        Dim _Field As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ' Each column gets its own UserFieldsMD from GetBusinessObject, so no setting from one
        ' column carries into the next. Every block in this file follows this pattern.
        _Field.TableName = _TableName
        _Field.Name = "tpEvento"
        _Field.Description = "Tipo Evento"
        _Field.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field.EditSize = 20
        _Field.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field)

        'Nº sequencial evento
        Dim _Field024 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field024.TableName = _TableName
        _Field024.Name = "nSeqEvento"
        _Field024.Description = "Nº sequencial evento"
        ' Numeric with width 10, the same as nSeqEvento in LORLEZA_CTE_EVCCECTE.
        _Field024.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field024.EditSize = 10
        _Field024.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field024)

        'Ambiente
        Dim _Field016 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field016.TableName = _TableName
        _Field016.Name = "tpAmb"
        _Field016.Description = "Ambiente"
        _Field016.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' One character wide, the same width tpAmb has in the other two tables, so the value
        ' copies between them unchanged.
        _Field016.EditSize = 1
        _Field016.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field016)

        'Código Status
        Dim _Field004 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field004.TableName = _TableName
        _Field004.Name = "cStat"
        _Field004.Description = "Código Status"
        ' Stored as a number, so a status code is compared numerically and any leading zeros are
        ' not kept.
        _Field004.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field004.EditSize = 10
        _Field004.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field004)

        'Descrição Status
        Dim _Field005 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field005.TableName = _TableName
        _Field005.Name = "xMotivo"
        _Field005.Description = "Descrição Status"
        _Field005.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' 254 is the widest alpha column in this file; a longer reason text does not fit here.
        _Field005.EditSize = 254
        _Field005.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field005)

        'Nº recebimento/Protocolo
        Dim _Field006 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field006.TableName = _TableName
        _Field006.Name = "nRec"
        _Field006.Description = "Nº recebimento/Protocolo"
        _Field006.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field006.EditSize = 254
        _Field006.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field006)

        'Data recebimento/Protocolo
        Dim _Field007 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field007.TableName = _TableName
        _Field007.Name = "dhRecbto"
        _Field007.Description = "Data recebimento/Protocolo"
        ' The receipt time is kept as 19 characters of text rather than as a date field, so it
        ' holds exactly what the caller formats, and any sorting or filtering on it works on the
        ' string.
        _Field007.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field007.EditSize = 19
        _Field007.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field007)

        'XML de envio
        Dim _Field011 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field011.TableName = _TableName
        _Field011.Name = "XmlEnv"
        _Field011.Description = "XML de envio"
        ' A memo column is given no EditSize; it holds whole XML documents, which can run far past
        ' the 254-character alpha width.
        _Field011.Type = SAPbobsCOM.BoFieldTypes.db_Memo
        _Field011.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field011)

        'XML de retorno
        Dim _Field012 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field012.TableName = _TableName
        _Field012.Name = "XmlRet"
        _Field012.Description = "XML de retorno"
        _Field012.Type = SAPbobsCOM.BoFieldTypes.db_Memo
        _Field012.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field012)

        'Ordenador
        Dim _Field025 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field025.TableName = _TableName
        _Field025.Name = "Ordenador"
        _Field025.Description = "Ordenador"
        ' Numeric rather than text, so sorting rows by this column puts 9 before 10, where a text
        ' sort would put "10" first.
        _Field025.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field025.EditSize = 10
        _Field025.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field025)

        'Enviado ao PN?
        Dim _Field026 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field026.TableName = _TableName
        _Field026.Name = "EnvPN"
        _Field026.Description = "Enviado ao PN?"
        _Field026.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field026.EditSize = 1
        ' This is the only mandatory column in the file, and SAP requires a default for a
        ' mandatory user field; N supplies it and is also one of the two valid values below.
        _Field026.DefaultValue = "N"
        ' The ValidValues collection starts with one empty entry. The first pair fills it, Add()
        ' appends a second entry, and the next pair fills that one, which leaves exactly Y (Sim)
        ' and N (Não).
        _Field026.ValidValues.Description = "Sim"
        _Field026.ValidValues.Value = "Y"
        _Field026.ValidValues.Add()
        _Field026.ValidValues.Description = "Não"
        _Field026.ValidValues.Value = "N"
        _Field026.Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field026)

        'Numerador NF
        Dim _Field013 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field013.TableName = _TableName
        ' SAP stores user fields with a U_ prefix, so this column does not collide with the system
        ' DocEntry column. Together with ObjType it identifies the source document.
        _Field013.Name = "DocEntry"
        _Field013.Description = "Numerador NF"
        _Field013.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field013.EditSize = 10
        _Field013.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field013)

        'Tipo NF
        Dim _Field014 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field014.TableName = _TableName
        _Field014.Name = "ObjType"
        _Field014.Description = "Tipo NF"
        _Field014.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Forty characters of text; the same width and name are used in all three tables.
        _Field014.EditSize = 40
        _Field014.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field014)

    End Sub

    ''' <summary>
    ''' Builds the table for cancellations and inutilizações. It holds both the CT-e access key and
    ''' the separate UF, year, CNPJ, model, series and number columns, along with the protocol,
    ''' justification, environment and document link.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFCANC()

        Dim _TableName = "LORLEZA_CTE_INFCANC"

        UserTableController.AddUserTableMD(_Company, _TableName, "Cancelamentos e Inutilizações",
                                            SAPbobsCOM.BoUTBTableType.bott_NoObject)

        'Tipo de evento
        Dim _Field001 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field001.TableName = _TableName
        _Field001.Name = "tpEvento"
        _Field001.Description = "Tipo de evento"
        _Field001.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Here the event type is a single character, while tpEvento in LORLEZA_CTE_RETEVECTE is 20
        ' wide. Any value moved from that table into this one has to fit in one character.
        _Field001.EditSize = 1
        _Field001.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field001)

        'Chave Acesso CT-e
        Dim _Field002 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field002.TableName = _TableName
        _Field002.Name = "chCTe"
        _Field002.Description = "Chave Acesso CT-e"
        _Field002.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Forty-four characters, the length of a CT-e access key. The column has the same
        ' definition in LORLEZA_CTE_EVCCECTE.
        _Field002.EditSize = 44
        _Field002.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field002)

        'Nº Protocolo Status CT-e
        Dim _Field003 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field003.TableName = _TableName
        _Field003.Name = "nProt"
        _Field003.Description = "Nº Protocolo Status CT-e"
        _Field003.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Kept as text, unlike the numeric status and sequence columns in the other tables, so the
        ' protocol number is stored exactly as received.
        _Field003.EditSize = 20
        _Field003.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field003)

        'Justificativa
        Dim _Field004 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field004.TableName = _TableName
        _Field004.Name = "xJust"
        _Field004.Description = "Justificativa"
        _Field004.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The justification shares the 254-character ceiling used for xMotivo; a longer text does
        ' not fit.
        _Field004.EditSize = 254
        _Field004.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field004)

        'Ambiente
        Dim _Field005 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field005.TableName = _TableName
        _Field005.Name = "tpAmb"
        _Field005.Description = "Ambiente"
        _Field005.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field005.EditSize = 1
        _Field005.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field005)

        'Código UF
        Dim _Field006 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field006.TableName = _TableName
        _Field006.Name = "cUF"
        _Field006.Description = "Código UF"
        _Field006.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Text rather than numeric, so a two-digit code with a leading zero keeps it; for example,
        ' 05 stays 05 instead of becoming 5.
        _Field006.EditSize = 2
        _Field006.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field006)

        'Ano Nº CT-e
        Dim _Field007 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field007.TableName = _TableName
        _Field007.Name = "ano"
        _Field007.Description = "Ano Nº CT-e"
        _Field007.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        ' The year is the only numeric column among the identifying parts. A two-digit year such
        ' as 09 would be stored as 9, so it must be padded again when it is rebuilt as text.
        _Field007.EditSize = 10
        _Field007.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field007)

        'CNPJ Emitente CT-e
        Dim _Field008 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field008.TableName = _TableName
        _Field008.Name = "CNPJ"
        _Field008.Description = "CNPJ Emitente CT-e"
        _Field008.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Fourteen characters fits a CNPJ as digits only; a formatted value with dots, a slash and
        ' a dash would not fit.
        _Field008.EditSize = 14
        _Field008.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field008)

        'Modelo CT-e
        Dim _Field009 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field009.TableName = _TableName
        _Field009.Name = "mod"
        _Field009.Description = "Modelo CT-e"
        _Field009.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Two characters of text, so a model code keeps any leading zero.
        _Field009.EditSize = 2
        _Field009.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field009)

        'Série CT-e
        Dim _Field010 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field010.TableName = _TableName
        _Field010.Name = "serie"
        _Field010.Description = "Série CT-e"
        _Field010.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Three characters of text, so a series such as 001 keeps its zeros.
        _Field010.EditSize = 3
        _Field010.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field010)

        'Nº CT-e
        Dim _Field011 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field011.TableName = _TableName
        _Field011.Name = "nCT"
        _Field011.Description = "Nº CT-e"
        _Field011.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Nine characters of text keeps the number zero-padded; for example, 000000123 is stored
        ' as written rather than as 123.
        _Field011.EditSize = 9
        _Field011.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field011)

        'Numerador NF
        Dim _Field012 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field012.TableName = _TableName
        _Field012.Name = "DocEntry"
        _Field012.Description = "Numerador NF"
        _Field012.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field012.EditSize = 10
        _Field012.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        ' DocEntry and ObjType repeat the definitions from LORLEZA_CTE_RETEVECTE, so the same
        ' document reference fits in both tables.
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field012)

        'Tipo NF
        Dim _Field013 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field013.TableName = _TableName
        _Field013.Name = "ObjType"
        _Field013.Description = "Tipo NF"
        _Field013.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field013.EditSize = 40
        _Field013.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field013)

    End Sub

    ''' <summary>
    ''' Builds the table for CC-e records, linking each correction to its CT-e access key, event
    ''' sequence number, an event code, the environment and the source document.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_EVCCECTE()

        Dim _TableName = "LORLEZA_CTE_EVCCECTE"

        UserTableController.AddUserTableMD(_Company, _TableName, "CC-e CT-e",
                                            SAPbobsCOM.BoUTBTableType.bott_NoObject)

        'Ambiente
        Dim _Field005 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field005.TableName = _TableName
        _Field005.Name = "tpAmb"
        _Field005.Description = "Ambiente"
        _Field005.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field005.EditSize = 1
        _Field005.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        ' Same width as tpAmb in the other tables.
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field005)

        'Chave Acesso CT-e
        Dim _Field003 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field003.TableName = _TableName
        _Field003.Name = "chCTe"
        _Field003.Description = "Chave Acesso CT-e"
        _Field003.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field003.EditSize = 44
        _Field003.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        ' Same 44-character definition as chCTe in LORLEZA_CTE_INFCANC, so a key from one table
        ' fits the other.
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field003)

        'Nº sequencial evento
        Dim _Field004 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field004.TableName = _TableName
        ' The same name and numeric width as nSeqEvento in LORLEZA_CTE_RETEVECTE, so a value can be
        ' copied between the two tables unchanged.
        _Field004.Name = "nSeqEvento"
        _Field004.Description = "Nº sequencial evento"
        _Field004.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field004.EditSize = 10
        _Field004.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field004)

        'Código evento
        Dim _Field002 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field002.TableName = _TableName
        _Field002.Name = "CodeRetEveCte"
        _Field002.Description = "Código evento"
        _Field002.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Stored as up to eight characters of text rather than as a number like nSeqEvento, so
        ' lookups on it compare strings.
        _Field002.EditSize = 8
        _Field002.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field002)

        'Numerador NF
        Dim _Field006 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field006.TableName = _TableName
        ' DocEntry and ObjType match the other two tables, so all three can be joined to the same
        ' document by this pair.
        _Field006.Name = "DocEntry"
        _Field006.Description = "Numerador NF"
        _Field006.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        _Field006.EditSize = 10
        _Field006.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field006)

        'Tipo NF
        Dim _Field007 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        _Field007.TableName = _TableName
        _Field007.Name = "ObjType"
        _Field007.Description = "Tipo NF"
        _Field007.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        _Field007.EditSize = 40
        _Field007.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        Helpers.UserFieldsMDHelper.AddIfNotExists(_Field007)

    End Sub

End Class
End Namespace
