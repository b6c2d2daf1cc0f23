' Creates the SAP Business One user tables and fields for a CT-e OS road-modal record, CT-e OS
' service information and route rows, and adds further columns to the LORLEZA_CTE_CONFIG table,
' all through DI API metadata objects taken from the shared _Company connection. Each table method
' first registers its table with UserTableController.AddUserTableMD and only then defines its
' fields; the config methods add fields alone. Every field gets its own UserFieldsMD object, which
' is filled inside a With block and handed to UserFieldsMDHelper.AddIfNotExists. The three new
' tables share DocEntry and ObjType columns, described as the numerator and type of an NF, which
' tie their rows to a document.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers


Partial Public Class VersionController

    ''' <summary>
    ''' Builds the road-modal table: vehicle data, the vehicle owner's identity and state, charter
    ''' type, trip date and time, and the document link columns. Every field here is optional (tNO),
    ''' so a row may be saved with any subset filled.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_RODO_OS()

        ' The same bare string is set as TableName on every field below, so all of them attach to
        ' the table registered with it.
        Dim tableName As String : tableName = "LORLEZA_CTE_RODO_OS"

        ' The table must be registered before its fields. bott_NoObject makes it a plain table
        ' keyed by Code and Name with no UDO behind it. The DI API stores it as @LORLEZA_CTE_RODO_OS
        ' and gives each field below a U_ prefix.
        UserTableController.AddUserTableMD(_Company, tableName, "Modal Rodoviário OS", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' Only fldTAF is created at declaration; the variables on the next line start as Nothing
        ' and each gets its own object just before its With block. One UserFieldsMD describes a
        ' single field, and reusing it would carry earlier settings such as SubType into the next
        ' field.
        Dim fldTAF As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        Dim fldNroRegEst, fldPlaca, fldRENAVAM, fldCPF, fldCNPJ, fldTAFProprie, fldNroRegEstProprie, fldNomeProprie, fldIEProprie, fldUFProprie, fldTpProprie, fldUFLicenciado, fldTpFretamento, fldDtViagem, fldHrViagem, fldDocEntry, fldObjType As SAPbobsCOM.UserFieldsMD

        With fldTAF
            .TableName = tableName
            .Name = "TAF"
            .Description = "TAF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' For db_Alpha, EditSize is the maximum number of characters: 12 here, while the UF
            ' fields below use 2 for a two-letter state code.
            .EditSize = 12
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            ' Every property has to be set before this call, since the object is handed over here
            ' and nothing is changed on it afterwards.
            UserFieldsMDHelper.AddIfNotExists(fldTAF)

        End With

        fldNroRegEst = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldNroRegEst
            .TableName = tableName
            .Name = "NroRegEst"
            .Description = "Número do Registro Estadual"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 25
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldNroRegEst)

        End With

        fldPlaca = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldPlaca
            .TableName = tableName
            .Name = "Placa"
            .Description = "Placa"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldPlaca)

        End With

        fldRENAVAM = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldRENAVAM
            .TableName = tableName
            .Name = "RENAVAM"
            .Description = "RENAVAM do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 11
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldRENAVAM)

        End With

        fldCPF = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldCPF
            .TableName = tableName
            .Name = "CPF"
            .Description = "CPF proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 11 characters holds the eleven CPF digits only without punctuation; a masked value
            ' such as 000.000.000-00 has 14 characters and would not fit.
            .EditSize = 11
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldCPF)

        End With

        fldCNPJ = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldCNPJ
            .TableName = tableName
            .Name = "CNPJ"
            .Description = "CNPJ proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 14 characters likewise holds the CNPJ digits alone, not the 18-character formatted
            ' form 00.000.000/0000-00.
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldCNPJ)

        End With

        fldTAFProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldTAFProprie
            .TableName = tableName
            .Name = "TAFProprie"
            .Description = "TAF Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 12
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldTAFProprie)

        End With

        fldNroRegEstProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldNroRegEstProprie
            .TableName = tableName
            .Name = "NroRegEstProprie"
            .Description = "Número do Registro Estadual Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 25
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldNroRegEstProprie)

        End With

        fldNomeProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldNomeProprie
            .TableName = tableName
            .Name = "NomeProprie"
            .Description = "Nome Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldNomeProprie)

        End With

        fldIEProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldIEProprie
            .TableName = tableName
            .Name = "IEProprie"
            .Description = "IE Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 14
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldIEProprie)

        End With

        fldUFProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldUFProprie
            .TableName = tableName
            .Name = "UFProprie"
            .Description = "UF Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldUFProprie)

        End With

        fldTpProprie = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldTpProprie
            .TableName = tableName
            .Name = "TpProprie"
            .Description = "Tipo Proprietário do veículo"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' One character, so the value must be a single-character code; no ValidValues are
            ' declared, so the column itself accepts any character.
            .EditSize = 1
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldTpProprie)

        End With

        fldUFLicenciado = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldUFLicenciado
            .TableName = tableName
            .Name = "UFLicenciado"
            .Description = "UF em que o veículo está licenciado"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldUFLicenciado)

        End With

        fldTpFretamento = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldTpFretamento
            .TableName = tableName
            .Name = "TpFretamento"
            .Description = "Tipo Fretamento"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 1
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldTpFretamento)

        End With

        fldDtViagem = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldDtViagem
            .TableName = tableName
            .Name = "DtViagem"
            .Description = "Data da viagem"
            ' A plain db_Date with no SubType stores a calendar date; no EditSize is set because
            ' date fields have a fixed size.
            .Type = SAPbobsCOM.BoFieldTypes.db_Date
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldDtViagem)

        End With

        fldHrViagem = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldHrViagem
            .TableName = tableName
            .Name = "HrViagem"
            .Description = "Hora da viagem"
            .Type = SAPbobsCOM.BoFieldTypes.db_Date
            ' Pairing db_Date with st_Time turns the column into a time-of-day field, so the
            ' trip's date and hour are kept in two separate columns.
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Time
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldHrViagem)

        End With

        fldDocEntry = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldDocEntry
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            ' db_Numeric with EditSize 10 holds whole numbers of up to 10 digits. This column and
            ' ObjType below recur in all three tables here, so rows from each table can be matched
            ' to one document by that pair.
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldDocEntry)

        End With

        fldObjType = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldObjType
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' ObjType is stored as text of up to 40 characters rather than as a number, so lookups
            ' have to compare it as a string.
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldObjType)

        End With

    End Sub

    ''' <summary>
    ''' Builds the CT-e OS information table, with a service description and a quantity plus the
    ''' same DocEntry and ObjType link columns as the road-modal table.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INF_OS()

        Dim tableName As String : tableName = "LORLEZA_CTE_INF_OS"

        UserTableController.AddUserTableMD(_Company, tableName, "Informações CT-e OS", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim fldDescServ As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        Dim fldQCarga, fldDocEntry, fldObjType As SAPbobsCOM.UserFieldsMD

        With fldDescServ
            .TableName = tableName
            .Name = "DescServ"
            .Description = "Descrição serviço prestado"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Service descriptions longer than 30 characters will not fit this column.
            .EditSize = 30
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldDescServ)

        End With

        fldQCarga = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldQCarga
            .TableName = tableName
            .Name = "qCarga"
            .Description = "Quantidade"
            ' db_Float with st_Quantity stores a decimal quantity whose precision follows the
            ' company's quantity decimal setting; no EditSize is given because float fields have a
            ' fixed size.
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Quantity
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldQCarga)

        End With

        fldDocEntry = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldDocEntry
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldDocEntry)

        End With

        fldObjType = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldObjType
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldObjType)

        End With

    End Sub

    ''' <summary>
    ''' Builds the route table. Apart from the link columns it has only the single field xUFPer, so
    ''' a document with several route values needs one row per value, each carrying the same
    ''' DocEntry and ObjType.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_PERCUR()

        Dim tableName As String : tableName = "LORLEZA_CTE_PERCUR"

        UserTableController.AddUserTableMD(_Company, tableName, "Informações do Percurso", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim fldXUFPer As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        Dim fldDocEntry, fldObjType As SAPbobsCOM.UserFieldsMD

        With fldXUFPer
            .TableName = tableName
            .Name = "xUFPer"
            .Description = "UF do Percurso"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 15 characters is wider than a two-letter UF code, so the column also accepts longer
            ' text.
            .EditSize = 15
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldXUFPer)

        End With

        fldDocEntry = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldDocEntry
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldDocEntry)

        End With

        fldObjType = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With fldObjType
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(fldObjType)

        End With

    End Sub

    ''' <summary>
    ''' Adds one mandatory choice field to the configuration table that picks which business partner
    ''' address, Cobrança (1) or Entrega (2), is loaded by default.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_5()

        ' This method does not register LORLEZA_CTE_CONFIG, so that table must already exist before it
        ' runs, or the fields cannot be added.
        Dim tableName As String = "LORLEZA_CTE_CONFIG"

        Dim userField As SAPbobsCOM.UserFieldsMD = Nothing
        userField = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With userField
            .TableName = tableName
            .Name = "EndPadraoPN"
            .Description = "Endereço padrão ao carregar PN"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 1
            ' The default has to be one of the valid values below and fit EditSize 1. Because
            ' Mandatory is tYES, it also gives rows already in the table a value when the column
            ' is added.
            .DefaultValue = "1"
            .ValidValues.Description = "Cobrança"
            .ValidValues.Value = "1"
            ' Add() closes the Cobrança entry and opens a new one, which the next two assignments
            ' fill as Entrega, so the list ends up with the two choices 1 and 2.
            .ValidValues.Add()
            .ValidValues.Description = "Entrega"
            .ValidValues.Value = "2"
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

            UserFieldsMDHelper.AddIfNotExists(userField)

        End With

    End Sub

    ''' <summary>
    ''' Adds two configuration columns: a mandatory Y/N switch described as automatic cargo value
    ''' for averbação, defaulting to N, and an optional directory path for CC-e customisation.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_6()

        Dim tableName As String = "LORLEZA_CTE_CONFIG"

        Dim userField As SAPbobsCOM.UserFieldsMD = Nothing
        userField = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With userField
            .TableName = tableName
            .Name = "VlCrgAverAut"
            .Description = "Valor Carga Averb Automático"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 1
            ' N as the default leaves the switch off in existing configuration rows; Y and N are
            ' the only declared values, and both fit EditSize 1.
            .DefaultValue = "N"
            .ValidValues.Description = "Sim"
            .ValidValues.Value = "Y"
            .ValidValues.Add()
            .ValidValues.Description = "Não"
            .ValidValues.Value = "N"
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

            UserFieldsMDHelper.AddIfNotExists(userField)

        End With

        ' The path field takes a separate UserFieldsMD object, so the ValidValues, default and
        ' Mandatory settings of the switch above do not carry over to it.
        Dim dirField As SAPbobsCOM.UserFieldsMD = Nothing
        dirField = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With dirField
            .TableName = tableName
            .Name = "DirCCeCus"
            .Description = "Diretório customização CC-e"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' 254 is the largest EditSize a db_Alpha field allows, so a directory path longer than
            ' 254 characters will not fit.
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            UserFieldsMDHelper.AddIfNotExists(dirField)

        End With

    End Sub

    ''' <summary>
    ''' Adds one optional configuration column holding a directory path for DACT-e OS customisation,
    ''' sized like DirCCeCus at 254 characters.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_7()

        Dim tableName As String = "LORLEZA_CTE_CONFIG"

        Dim userField As SAPbobsCOM.UserFieldsMD = Nothing
        userField = CType(_Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        With userField
            .TableName = tableName
            .Name = "DirDacteOSCus"
            .Description = "Diretório customização DACT-e OS"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            ' Like DirCCeCus, this field has no ValidValues or default, so it stays empty until a
            ' path is written to it.
            UserFieldsMDHelper.AddIfNotExists(userField)

        End With

    End Sub

End Class
End Namespace
