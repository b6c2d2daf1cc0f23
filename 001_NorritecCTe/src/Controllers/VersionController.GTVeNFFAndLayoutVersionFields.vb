' Adds CT-e related user-defined fields to SAP Business One user tables through the DI API
' metadata object UserFieldsMD, and creates two of those tables along the way. Each method fetches
' a fresh UserFieldsMD from the shared _Company connection for every field. It fills in the target
' table, name, type, size and any valid values, then passes the object to
' UserFieldsMDHelper.AddIfNotExists. Where a table is new, UserTableController.AddUserTableMD runs
' before any of its fields, so they have a table to attach to.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Defines ImpFedObs on the configuration table as a mandatory one-character Y/N choice
        ''' that defaults to N, with Sim and Não as the labels users see.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_CONFIG_8()

            Dim tableName = "LORLEZA_CTE_CONFIG"
            Dim userFields As UserFieldsMD = Nothing
            ' GetBusinessObject returns a general object, and assigning it to UserFieldsMD gives
            ' typed access to the field metadata properties.
            userFields = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            userFields.TableName = tableName
            userFields.Name = "ImpFedObs"
            userFields.Description = "Impostos ferderais no Dacte OS"
            userFields.Type = BoFieldTypes.db_Alpha
            userFields.EditSize = 1
            ' The default N is one of the two valid values, so a row that never sets this
            ' mandatory field still holds a listed value.
            userFields.DefaultValue = "N"
            ' ValidValues starts with one line. The first pair fills it, Add appends a new line
            ' and moves to it, and the second pair fills that new line. Two values therefore need
            ' one Add, and each further value needs another Add before it.
            userFields.ValidValues.Description = "Sim"
            userFields.ValidValues.Value = "Y"
            userFields.ValidValues.Add()
            userFields.ValidValues.Description = "Não"
            userFields.ValidValues.Value = "N"
            userFields.Mandatory = BoYesNoEnum.tYES
            ' Every property is set before this call, which is where the prepared definition is
            ' handed over.
            UserFieldsMDHelper.AddIfNotExists(userFields)

        End Sub

        ''' <summary>
        ''' Adds an optional nine-character Cfop text field to the INFNFE table.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFNFE_2()

            Dim tableName = "LORLEZA_CTE_INFNFE"
            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            userFields.TableName = tableName
            userFields.Name = "Cfop"
            userFields.Description = "código CFOP"
            userFields.Type = BoFieldTypes.db_Alpha
            userFields.EditSize = 9
            userFields.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(userFields)

        End Sub

        ''' <summary>
        ''' Adds two optional one-character text fields, CRT and verCte, to the IDE table, each
        ''' through its own metadata object.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_IDE_3()

            Dim tableName = "LORLEZA_CTE_IDE"
            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFields
                .TableName = tableName
                .Name = "CRT"
                .Description = "Código do Regime Tributário"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 1

                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFields)
            End With

            ' A second object is fetched instead of reusing the first, so nothing set for CRT
            ' carries over into the verCte definition.
            Dim userFieldsB As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsB
                .TableName = tableName
                .Name = "verCte"
                .Description = "Versão CTe"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 1

                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsB)
            End With

        End Sub

        ''' <summary>
        ''' chBpe is sized at 44 characters, the length of an access key in this family of Brazilian
        ''' electronic documents.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFNF_2()

            Dim tableName = "LORLEZA_CTE_INFNF"
            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFields
                .TableName = tableName
                .Name = "chBpe"
                .Description = "Chave BP-e que possui excesso de bagagem"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 44

                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFields)
            End With
        End Sub

        ''' <summary>
        ''' Creates the INFGTVE table without a linked object, then adds seven optional fields: the
        ''' GTVe key, component type, name and value, the XML, and a DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFGTVE()

            Dim tableName = "LORLEZA_CTE_INFGTVE"
            ' The table is registered first because every field below names it in TableName. If it
            ' did not exist, those fields would have nothing to attach to.
            UserTableController.AddUserTableMD(_Company, tableName, "Informações de GTVe's", BoUTBTableType.bott_NoObject)
            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFields
                .TableName = tableName
                .Name = "chave"
                .Description = "Chave de acesso da GTVe"
                .Type = BoFieldTypes.db_Alpha
                ' 44 characters holds a full access key. Storing it as text keeps leading zeros
                ' that a numeric type would drop.
                .EditSize = 44
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFields)
            End With
            Dim userFieldstpComp As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldstpComp
                .TableName = tableName
                .Name = "tpComp"
                .Description = "Tipo do componente"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 1
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldstpComp)
            End With

            ' Memo fields take no EditSize, so the XML is not cut to a fixed length.
            Dim userFieldsXML As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsXML
                .TableName = tableName
                .Name = "XML"
                .Description = "XML NF-e"
                .Type = BoFieldTypes.db_Memo
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsXML)
            End With

            Dim userFieldsVComp As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsVComp
                .TableName = tableName
                .Name = "vComp"
                .Description = "Valor do componente"
                .Type = BoFieldTypes.db_Float
                ' A float with the Sum subtype stores the component value as an amount, so no
                ' EditSize is set.
                .SubType = BoFldSubTypes.st_Sum
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsVComp)
            End With

            Dim userFieldsxComp As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsxComp
                .TableName = tableName
                .Name = "xComp"
                .Description = "Nome do Componente"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 15
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsxComp)
            End With

            ' DocEntry and ObjType together identify the linked document. The same pair with the
            ' same sizes is defined on LORLEZA_CTE_INFNFF, so keep both tables in step.
            Dim userFieldsDocEntry As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsDocEntry
                .TableName = tableName
                .Name = "DocEntry"
                .Description = "Numerador NF"
                .Type = BoFieldTypes.db_Numeric
                ' For a numeric field the size counts digits, so DocEntry values of up to ten
                ' digits fit.
                .EditSize = 10
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsDocEntry)
            End With

            Dim userFieldsObjtype As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsObjtype
                .TableName = tableName
                .Name = "ObjType"
                .Description = "Tipo NF"
                .Type = BoFieldTypes.db_Alpha
                ' ObjType is stored as text up to 40 characters, the same as on the INFNFF table.
                .EditSize = 40
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsObjtype)
            End With

        End Sub

        ''' <summary>
        ''' Adds two mandatory layout selectors to the configuration table: VersaoCte for CT-e and
        ''' VersaoCteOs for CT-e OS.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_CONFIG_9()

            Dim tableName = "LORLEZA_CTE_CONFIG"
            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFields
                .TableName = tableName
                .Name = "VersaoCte"
                .Description = "Versão Lay-out CT-e"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 1
                ' The codes map 1 to layout 3.00 and 2 to layout 4.00. Because the default is 2, a
                ' configuration row that does not choose a version uses 4.00.
                .DefaultValue = "2"
                .ValidValues.Description = "Versão 3.00"
                .ValidValues.Value = "1"
                .ValidValues.Add()
                .ValidValues.Description = "Versão 4.00"
                .ValidValues.Value = "2"
                ' A mandatory field needs a value on every row, and the default of 2 supplies it.
                .Mandatory = BoYesNoEnum.tYES
                UserFieldsMDHelper.AddIfNotExists(userFields)
            End With

            ' The OS selector repeats the same codes, labels and default, so both layouts are
            ' chosen the same way.
            Dim userFieldsOS As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsOS
                .TableName = tableName
                .Name = "VersaoCteOs"
                .Description = "Versão Lay-out CT-e OS"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 1
                .DefaultValue = "2"
                .ValidValues.Description = "Versão 3.00"
                .ValidValues.Value = "1"
                .ValidValues.Add()
                .ValidValues.Description = "Versão 4.00"
                .ValidValues.Value = "2"
                .Mandatory = BoYesNoEnum.tYES
                UserFieldsMDHelper.AddIfNotExists(userFieldsOS)
            End With

        End Sub

        ''' <summary>
        ''' Creates the INFNFF table without a linked object, then adds the provider CNPJ, four memo
        ''' fields for the request and RSA signature data, and the DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFNFF()

            Dim tableName = "LORLEZA_CTE_INFNFF"
            ' The table is created before its fields for the same reason as INFGTVE.
            UserTableController.AddUserTableMD(_Company, tableName, "Informações de NFF", BoUTBTableType.bott_NoObject)

            Dim userFields As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFields
                .TableName = tableName
                .Name = "CNPJPAA"
                .Description = "CNPJ Provedor de Assinatura"
                .Type = BoFieldTypes.db_Alpha
                ' 14 characters matches the digit count of a CNPJ. Text storage keeps its leading
                ' zeros.
                .EditSize = 14
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFields)
            End With

            Dim userFieldsBlb As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsBlb
                .TableName = tableName
                .Name = "xSolic"
                .Description = "Solicitação do pedido de emissão da NFF"
                ' xSolic is a memo, so the request text has no fixed length limit.
                .Type = BoFieldTypes.db_Memo
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsBlb)
            End With

            Dim userFieldsBlbB As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsBlbB
                .TableName = tableName
                ' SignatureValue, Modulus and Exponent are all memos, so the digital signature and
                ' the public key parts are stored as text of any length.
                .Name = "SignatureValue"
                .Description = "Assinatura digital padrão RSA"
                .Type = BoFieldTypes.db_Memo
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsBlbB)
            End With

            Dim userFieldsBlbC As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsBlbC
                .TableName = tableName
                .Name = "Modulus"
                .Description = "Chave Pública no padrão XML RSA Key Modulus"
                .Type = BoFieldTypes.db_Memo
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsBlbC)
            End With

            Dim userFieldsBlbD As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)

            With userFieldsBlbD
                .TableName = tableName
                .Name = "Exponent"
                .Description = "Chave Pública no padrão XML RSA Key Exponent"
                .Type = BoFieldTypes.db_Memo
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsBlbD)
            End With

            ' This uses the same DocEntry/ObjType pair and sizes as LORLEZA_CTE_INFGTVE.
            Dim userFieldsDocEntry As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsDocEntry
                .TableName = tableName
                .Name = "DocEntry"
                .Description = "Numerador NF"
                .Type = BoFieldTypes.db_Numeric
                ' This ten-digit numeric size matches the DocEntry definition on INFGTVE.
                .EditSize = 10
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsDocEntry)
            End With

            ' This ObjType definition is the same as the one on INFGTVE: 40-character optional
            ' text.
            Dim userFieldsObjtype As UserFieldsMD = _Company.GetBusinessObject(BoObjectTypes.oUserFields)
            With userFieldsObjtype
                .TableName = tableName
                .Name = "ObjType"
                .Description = "Tipo NF"
                .Type = BoFieldTypes.db_Alpha
                .EditSize = 40
                .Mandatory = BoYesNoEnum.tNO
                UserFieldsMDHelper.AddIfNotExists(userFieldsObjtype)
            End With


        End Sub

    End Class
End Namespace
