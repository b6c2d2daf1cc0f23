' Sets up storage in the SAP Business One company database, through the DI API, for
' failed-delivery events and origin-document links. It creates two no-object user tables:
' LORLEZA_CTE_INFINSUC holds the event header and LORLEZA_CTE_INSUCNFE holds the NF-e keys the
' event covers. It also adds fields to four tables that these methods do not create. Each field
' follows one pattern: get a new UserFieldsMD from the shared _Company connection, fill its
' properties in a With block, then pass it to UserFieldsMDHelper.AddIfNotExists. In the two table
' methods, AddUserTableMD runs before any field is defined, since a user field can only be added
' to a table that already exists.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
Partial Public Class VersionController

    ' ###################################################################################################################################################################################################################################################################################################################################################################
    ' AGLCTE
    ' ###################################################################################################################################################################################################################################################################################################################################################################
    Private Sub Create_Fields_LORLEZA_CTE_INFINSUC()
        ' The constant is the table name without the "@" prefix that SAP Business One puts on user
        ' tables, and every field below uses it as TableName so all of them land on this one
        ' table.
        Const TableCodeHeader = "LORLEZA_CTE_INFINSUC"

        ' bott_NoObject makes a plain user table that no user-defined object uses, keyed by its
        ' own Code and Name columns; the DocEntry and ObjType fields defined further down are
        ' ordinary user fields (U_DocEntry, U_ObjType), not the table's key.
        UserTableController.AddUserTableMD(_Company, TableCodeHeader, "Informações Insucesso Entrega", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' ###################################################################################################################################################################################################################################################################################################################################################################
        ' Cabeçalho
        ' ###################################################################################################################################################################################################################################################################################################################################################################
        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        ' All properties must be set before AddIfNotExists receives the object, because the helper
        ' sees only what the object holds at the moment of the call; a property assigned after
        ' that line would not reach the field.
        With oUserFields
            .TableName = TableCodeHeader
            .Name = "tpEvento"
            .Description = "Tipo evento"
            .Type = BoFieldTypes.db_Alpha
            ' For db_Alpha, EditSize is the maximum number of characters, so tpEvento stores a
            ' code of at most two characters, the same width as tpMotivo below.
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With

        Dim oUserFields_1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_1
            .TableName = TableCodeHeader
            .Name = "nProt"
            .Description = "Número protocolo"
            .Type = BoFieldTypes.db_Alpha
            ' nProt, nProtIE and nProtCIE all share this 15-character alpha width, so a protocol
            ' number longer than 15 characters fits in none of them.
            .EditSize = 15
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_1)
        End With

        Dim oUserFieldsIE As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        ' Each field gets its own UserFieldsMD instance from GetBusinessObject rather than reusing
        ' the previous one, so no property set for an earlier field is carried into this one.
        With oUserFieldsIE
            .TableName = TableCodeHeader
            .Name = "nProtIE"
            .Description = "Protocolo Insucesso"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 15
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsIE)
        End With

        Dim oUserFieldsCIE As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFieldsCIE
            .TableName = TableCodeHeader
            .Name = "nProtCIE"
            .Description = "Protocolo Cancelamento Insucesso"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 15
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsCIE)
        End With

        Dim oUserFields_2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_2
            .TableName = TableCodeHeader
            .Name = "DtTentativaEntrega"
            .Description = "Data Tentativa Entrega"
            ' The attempt is split over two columns: this db_Date field holds only the date, and
            ' HrTentativaEntrega holds the time, so code that needs the full moment must read both
            ' and combine them.
            .Type = BoFieldTypes.db_Date
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_2)
        End With

        Dim oUserFields_3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_3
            .TableName = TableCodeHeader
            .Name = "HrTentativaEntrega"
            .Description = "Hora Tentativa Entrega"
            .Type = BoFieldTypes.db_Date
            ' The st_Time subtype turns this db_Date field into a time-of-day field, the partner
            ' of DtTentativaEntrega above.
            .SubType = BoFldSubTypes.st_Time
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_3)
        End With

        Dim oUserFields_4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_4
            .TableName = TableCodeHeader
            .Name = "nTentativa"
            .Description = "Nro tentativa não teve insucesso"
            .Type = BoFieldTypes.db_Numeric
            ' With db_Numeric, EditSize is the number of digits, so nTentativa holds whole numbers
            ' of at most three digits, up to 999.
            .EditSize = 3
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_4)
        End With

        Dim oUserFields_5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_5
            .TableName = TableCodeHeader
            .Name = "tpMotivo"
            .Description = "Motivo insucesso"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 2
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_5)
        End With

        Dim oUserFields_6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_6
            .TableName = TableCodeHeader
            .Name = "xJustMotivo"
            .Description = "Just. Motivo insucesso"
            .Type = BoFieldTypes.db_Alpha
            ' 250 characters is close to the 254-character limit SAP Business One sets for
            ' db_Alpha fields, so this is about the widest free-text justification an alpha field
            ' can hold.
            .EditSize = 250
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_6)
        End With

        Dim oUserFields_7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_7
            .TableName = TableCodeHeader
            .Name = "latitude"
            .Description = "Latitude do ponto da entrega"
            .Type = BoFieldTypes.db_Float
            ' db_Float with st_Quantity stores a decimal number shown with the number of decimals
            ' the company sets for quantities, so latitude and longitude appear to that precision
            ' on screen.
            .SubType = BoFldSubTypes.st_Quantity
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_7)
        End With

        Dim oUserFields_8 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_8
            .TableName = TableCodeHeader
            .Name = "longitude"
            .Description = "Longitude do ponto da entrega"
            .Type = BoFieldTypes.db_Float
            .SubType = BoFldSubTypes.st_Quantity
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_8)
        End With

        Dim oUserFields_9 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_9
            .TableName = TableCodeHeader
            .Name = "hashTentatEntrega"
            .Description = "Hash no formato Base64"
            .Type = BoFieldTypes.db_Alpha
            ' 28 is exactly the Base64 length of a 20-byte value: 20 bytes make 7 groups of 3 (the
            ' last one padded), each group becomes 4 characters, and 7 × 4 = 28.
            .EditSize = 28
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_9)
        End With

        Dim oUserFields_9_1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_9_1
            .TableName = TableCodeHeader
            .Name = "DtHashTentEntrega"
            .Description = "Data geração hash Tent Entrega"
            ' As with the attempt itself, the hash time is split into a date field here and a time
            ' field (st_Time) just below; both are needed to rebuild the moment the hash was
            ' generated.
            .Type = BoFieldTypes.db_Date
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_9_1)
        End With

        Dim oUserFields_9_2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_9_2
            .TableName = TableCodeHeader
            .Name = "HrHashTentEntrega"
            .Description = "Hora geração hash Tent Entrega"
            .Type = BoFieldTypes.db_Date
            .SubType = BoFldSubTypes.st_Time
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_9_2)
        End With

        Dim oUserFields_10 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_10
            .TableName = TableCodeHeader
            .Name = "tpAmb"
            .Description = "Ambiente"
            .Type = BoFieldTypes.db_Alpha
            ' A single character, so the environment is stored as a one-character code.
            .EditSize = 1
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_10)
        End With

        Dim oUserFields_11 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_11
            .TableName = TableCodeHeader
            .Name = "nSeqEvento"
            .Description = "Nº sequencial evento"
            .Type = BoFieldTypes.db_Numeric
            ' Numeric size 10 matches nSeqEvento in LORLEZA_CTE_INSUCNFE, so event rows in both tables
            ' can be matched on this number.
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_11)
        End With

        Dim oUserFields_12 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_12
            .TableName = TableCodeHeader
            .Name = "CodeRetEveCte"
            .Description = "Código do evento"
            .Type = BoFieldTypes.db_Alpha
            ' An 8-character alpha field, so any event code longer than 8 characters cannot be
            ' stored here.
            .EditSize = 8
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_12)
        End With

        Dim oUserFields_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_DocEntry
            .TableName = TableCodeHeader
            ' DocEntry and ObjType together point to the source document; a user field named
            ' DocEntry is stored as U_DocEntry and does not clash with the table's own key
            ' columns.
            .Name = "DocEntry"
            .Description = "Numerador NF"
            .Type = BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_DocEntry)
        End With

        Dim oUserFields_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_ObjType
            .TableName = TableCodeHeader
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = BoFieldTypes.db_Alpha
            ' ObjType is text of up to 40 characters, not a number, so lookups that match it
            ' against another table must compare it as text.
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_ObjType)
        End With
    End Sub

    ''' <summary>
    ''' Creates the table that lists the NF-e keys covered by a failed-delivery event. Its rows are
    ''' tied to LORLEZA_CTE_INFINSUC only through matching nSeqEvento, DocEntry and ObjType values.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INSUCNFE()
        Const TableCodeInsucnfe = "LORLEZA_CTE_INSUCNFE"

        ' Each row holds a single chNFe, so an event covering several NF-e documents is stored as
        ' several rows that repeat the same nSeqEvento, DocEntry and ObjType.
        UserTableController.AddUserTableMD(_Company, TableCodeInsucnfe, "chNFe Insucesso Entrega", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' ###################################################################################################################################################################################################################################################################################################################################################################
        ' chNFe Insucesso Entrega
        ' ###################################################################################################################################################################################################################################################################################################################################################################
        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields
            .TableName = TableCodeInsucnfe
            .Name = "chNFe"
            .Description = "Chave Acesso NF-e"
            .Type = BoFieldTypes.db_Alpha
            ' 44 characters is the length of an NF-e access key, so a full key fits with no room
            ' to spare.
            .EditSize = 44
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With

        Dim oUserFields_1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_1
            .TableName = TableCodeInsucnfe
            ' Keep the type and size equal to nSeqEvento in LORLEZA_CTE_INFINSUC so the two tables can
            ' be joined on it.
            .Name = "nSeqEvento"
            .Description = "Nº sequencial evento"
            .Type = BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_1)
        End With

        Dim oUserFields_DocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_DocEntry
            .TableName = TableCodeInsucnfe
            .Name = "DocEntry"
            .Description = "Numerador NF"
            .Type = BoFieldTypes.db_Numeric
            ' DocEntry keeps the numeric type and 10-digit size of its twin in
            ' LORLEZA_CTE_INFINSUC so values compare one to one.
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_DocEntry)
        End With

        Dim oUserFields_ObjType As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_ObjType
            .TableName = TableCodeInsucnfe
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = BoFieldTypes.db_Alpha
            ' The same 40-character text type as ObjType in LORLEZA_CTE_INFINSUC, so the two
            ' columns can be compared directly.
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_ObjType)
        End With
    End Sub

    ''' <summary>
    ''' Only adds a field; LORLEZA_CTE_CONFIG is not created here and must already exist when this runs.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_10()
        Const TableCode = "LORLEZA_CTE_CONFIG"

        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields
            .TableName = TableCode
            .Name = "SemExpeRece"
            .Description = "Padrão sem Expedidor e Recebedor"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 1
            ' The default N must be one of the valid values listed below; a row saved without a
            ' value for this field gets N.
            .DefaultValue = "N"
            ' The ValidValues collection starts on one line: the first pair fills it, Add() opens
            ' a second line, and the next pair fills that, leaving the field with exactly Y and N.
            .ValidValues.Description = "Sim"
            .ValidValues.Value = "Y"
            .ValidValues.Add()
            .ValidValues.Description = "Não"
            .ValidValues.Value = "N"
            ' Mandatory tYES means SAP Business One will not accept a row with this field empty;
            ' the default N supplies the value when none is given.
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With
    End Sub

    ''' <summary>
    ''' Adds the origin-document reference to the NF-e lines. LORLEZA_CTE_INFNF gets the same pair of
    ''' fields, so keep both methods in step.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFNFE_3()
        Const TableCode = "LORLEZA_CTE_INFNFE"

        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields
            .TableName = TableCode
            .Name = "DocEntryOri"
            .Description = "Numerador NF de Origem"
            ' The 10-digit size and the 40-character ObjTypeOri below match the DocEntry and
            ' ObjType fields of the failed-delivery tables, so an origin reference can hold any
            ' value those fields can.
            .Type = BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With

        Dim oUserFields_1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_1
            .TableName = TableCode
            .Name = "ObjTypeOri"
            .Description = "Tipo NF de Origem"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_1)
        End With
    End Sub

    ''' <summary>
    ''' Same fields as on LORLEZA_CTE_INFNFE; a change to one should be made to both.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFNF_3()
        Const TableCode = "LORLEZA_CTE_INFNF"

        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields
            .TableName = TableCode
            .Name = "DocEntryOri"
            .Description = "Numerador NF de Origem"
            ' Numeric, so an origin document number is stored and compared as a number, while
            ' ObjTypeOri below is stored as text.
            .Type = BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With

        Dim oUserFields_1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields_1
            .TableName = TableCode
            .Name = "ObjTypeOri"
            .Description = "Tipo NF de Origem"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields_1)
        End With
    End Sub

    ''' <summary>
    ''' Adds a Y/N flag to LORLEZA_CTE_INFCTESUB with the same values and N default as SemExpeRece,
    ''' but with Mandatory tNO, so a row that leaves the flag blank is not rejected.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFCTESUB_2()
        Const TableCode = "LORLEZA_CTE_INFCTESUB"

        Dim oUserFields As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

        With oUserFields
            .TableName = TableCode
            .Name = "alterToma"
            .Description = "Indicador de Alteração Tomador"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 1
            ' N is used when no value is given, so rows saved without the flag read as N rather
            ' than Y.
            .DefaultValue = "N"
            .ValidValues.Description = "Sim"
            .ValidValues.Value = "Y"
            ' Same two-line pattern as SemExpeRece: the first pair fills the starting line and
            ' Add() opens the line the second pair fills.
            .ValidValues.Add()
            .ValidValues.Description = "Não"
            .ValidValues.Value = "N"
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFields)
        End With
    End Sub

End Class
End Namespace
