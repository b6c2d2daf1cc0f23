' Defines SAP Business One user tables and user fields through the DI API metadata objects, as
' steps of the partial VersionController class. Each field step fetches a fresh UserFieldsMD from
' _Company, sets table, name, type and size, and passes it to UserFieldsMDHelper.AddIfNotExists.
' Where a table is new, UserTableController.AddUserTableMD runs first, because the fields that
' follow name that table. One step instead widens two existing fields in place, calling Reconnect
' before each edit. The steps share only the _Company connection.
Imports Norritec.CTe.Helpers

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Creates the LORLEZA_CD user table as a no-object table, then adds seven fields to it. The
    ''' table call must come before the field calls, since every field sets TableName to this table.
    ''' </summary>
    Private Sub CreateUTB_LORLEZA_CD()
        Dim tableName = "LORLEZA_CD"
        UserTableController.AddUserTableMD(_Company, tableName, "Certificados Digitais", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        ' Each field gets its own newly fetched metadata object, so no property set for an earlier
        ' field, such as EditSize, carries over into the next one.
        Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "NS"
            .Description = "Nº Série CD"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "DV"
            .Description = "Data de validade"
            ' The date field sets no EditSize and keeps the size the DI API gives a date type.
            .Type = SAPbobsCOM.BoFieldTypes.db_Date
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "Apelido"
            .Description = "Apelido"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "Senha"
            .Description = "Senha"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "CD"
            .Description = "Conteudo do CD"
            ' This is a memo type rather than a 254-character alpha field, so the stored content
            ' is not held to the width used by the other fields in this table.
            .Type = SAPbobsCOM.BoFieldTypes.db_Memo
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "EN"
            .Description = "Codificação do CD"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "InstId"
            .Description = "Nº da instalação SAP"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

    End Sub

    ''' <summary>
    ''' Creates LORLEZA_CD1 as a no-object table and adds three alpha fields of width 254 to it, in
    ''' the same table-then-fields order as LORLEZA_CD.
    ''' </summary>
    Private Sub CreateUTB_LORLEZA_CD1()
        Dim tableName = "LORLEZA_CD1"
        UserTableController.AddUserTableMD(_Company, tableName, "Certificados Digitais-Usuários", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            ' Same name, type and size as NS in LORLEZA_CD, so a serial number stored in either table
            ' fits in the other.
            .Name = "NS"
            .Description = "Nº Série CD"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "UA"
            .Description = "Autorização"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "AA"
            .Description = "Autorizador"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 254
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

    End Sub

    ''' <summary>
    ''' Widens the xOrig and xDest fields of the LORLEZA_CTE_PREVENT table to 60 characters in
    ''' place. The lookup uses the table name with an "@" prefix, and a result of -1 is treated as
    ''' "field not found", so that field is skipped without error.
    ''' </summary>
    Private Sub Change_Field_LORLEZA_CTE_PREVENT()
        Dim tableName = "LORLEZA_CTE_PREVENT"
        Dim lorlezaCTEPREVENTID As Integer

        lorlezaCTEPREVENTID = UserTableController.GetFieldID(_Company, "@LORLEZA_CTE_PREVENT", "xOrig")
        If lorlezaCTEPREVENTID <> -1 Then
            ' Reconnect runs right before each metadata object is fetched and edited, so each of
            ' the two edits starts with its own call.
            Reconnect()
            Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            ' If GetByKey finds no field for this ID, the step is skipped silently. Only a failed
            ' Update raises an error.
            If userFieldsMD.GetByKey("@LORLEZA_CTE_PREVENT", lorlezaCTEPREVENTID) Then
                ' Only EditSize is changed. Every other property keeps the value that GetByKey
                ' loaded.
                userFieldsMD.EditSize = 60
                ' A non-zero result from Update becomes an exception carrying the DI API's last
                ' error text. It stops this method before xDest is handled.
                If userFieldsMD.Update() <> 0 Then
                    Throw New Exception(_Company.GetLastErrorDescription())
                End If
            End If
        End If

        ' The ID variable is reused for the second field. Whether or not xOrig was found, xDest is
        ' looked up and handled the same way.
        lorlezaCTEPREVENTID = UserTableController.GetFieldID(_Company, "@LORLEZA_CTE_PREVENT", "xDest")
        If lorlezaCTEPREVENTID <> -1 Then
            Reconnect()
            Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            If userFieldsMD.GetByKey("@LORLEZA_CTE_PREVENT", lorlezaCTEPREVENTID) Then
                userFieldsMD.EditSize = 60
                If userFieldsMD.Update() <> 0 Then
                    Throw New Exception(_Company.GetLastErrorDescription())
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds TelefonePN to LORLEZA_CTE_CONFIG. The table is not created here, so it must already
    ''' exist when this runs.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_3()
        Dim tableName = "LORLEZA_CTE_CONFIG"
        Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = Nothing

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "TelefonePN"
            .Description = "Telefone PN"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' A width of 1 holds the single-character codes "1" to "3" offered as valid values.
            .EditSize = 1
            ' Because the field is mandatory, it needs a default value. "3" is one of the listed
            ' valid values.
            .DefaultValue = "3"
            .ValidValues.Description = "Ambos os campos como DDD+Telefone"
            .ValidValues.Value = "1"
            ' ValidValues.Add keeps the current pair and opens a new line for the next one. The
            ' third pair fills the line opened by the second Add, and no Add follows it, which
            ' leaves exactly three values.
            .ValidValues.Add()
            .ValidValues.Description = "Campo Telefone 1 como DDD / Campo Telefone 2 como Telefone"
            .ValidValues.Value = "2"
            .ValidValues.Add()
            .ValidValues.Description = "Campo Telefone 2 como DDD / Campo Telefone 1 como Telefone"
            .ValidValues.Value = "3"
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

    End Sub

    ''' <summary>
    ''' Adds the mandatory Y/N field SemValidar to the existing LORLEZA_CTE_CONFIG table, with "N"
    ''' as its default. It follows the same valid-value pattern as TelefonePN, so two pairs are set
    ''' with a single Add between them.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_4()
        Dim tableName = "LORLEZA_CTE_CONFIG"
        Dim userFieldsMD As SAPbobsCOM.UserFieldsMD = Nothing

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "SemValidar"
            .Description = "Salva sem validar"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            .EditSize = 1
            .DefaultValue = "N"
            .ValidValues.Description = "Sim"
            .ValidValues.Value = "Y"
            .ValidValues.Add()
            .ValidValues.Description = "Não"
            .ValidValues.Value = "N"
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

    End Sub

    ''' <summary>
    ''' Creates LORLEZA_CTE_IMP_FEDERAL as a no-object table. It holds five federal tax amounts,
    ''' together with a document number and a document type for the row they belong to.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_Imp_Federal()
        Dim tableName = "LORLEZA_CTE_IMP_FEDERAL"
        Dim userFieldsMD As SAPbobsCOM.UserFieldsMD

        UserTableController.AddUserTableMD(_Company, tableName, "Impostos Federais", SAPbobsCOM.BoUTBTableType.bott_NoObject)

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "vPIS"
            .Description = "Valor do PIS"
            ' A float with the st_Sum subtype stores a monetary amount. No EditSize is set, so the
            ' size comes from that type and subtype.
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "vCOFINS"
            .Description = "Valor do COFINS"
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "vIRRF"
            .Description = "Valor IRRF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "vINSS"
            .Description = "Valor do INSS"
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "vCSLL"
            .Description = "Valor do CSLL"
            .Type = SAPbobsCOM.BoFieldTypes.db_Float
            .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            ' A numeric field of width 10 holds whole numbers of up to ten digits.
            .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With


        userFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        With userFieldsMD
            .TableName = tableName
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Unlike DocEntry, the document type is stored as text of up to 40 characters, not as
            ' a number.
            .EditSize = 40
            .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFieldsMD)
        End With

    End Sub

End Class
End Namespace
