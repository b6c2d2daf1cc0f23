' Adds to the company database a user table for a freight document's shipper and gives it nineteen
' optional columns: tax identifiers, name and contact details, a full address, the business
' partner code, and a pair of columns that point at a document. The table is requested first, then
' each column is described on a fresh UserFieldsMD object from _Company and passed to
' UserFieldsMDHelper.AddIfNotExists. Every column is text except DocEntry, which is numeric. Every
' column is optional, so a row can be saved with any subset of them filled.
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
Partial Public Class VersionController

    ''' <summary>
    ''' Uses the _Company connection shared by the VersionController partial class and returns
    ''' nothing, so whether each table or field was actually created can only be seen through the
    ''' helpers it calls.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_EXPED()

        ' Keeping the name in one variable ensures the table creation and all nineteen field
        ' definitions refer to the same table.
        Dim tableName = "LORLEZA_CTE_EXPED"

        ' The table is requested before any field so that each field definition below names a
        ' table that has already been asked for. As a no-object table it is not tied to a
        ' user-defined object.
        UserTableController.AddUserTableMD(_Company, tableName, "Expedidor da Carga", BoUTBTableType.bott_NoObject)

        ' A new metadata object is fetched for each field rather than reused, so no property set
        ' for one column can carry over into the next.
        Dim cnpjField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With cnpjField
            .TableName = tableName
            .Name = "CNPJ"
            .Description = "CNPJ"
            .Type = BoFieldTypes.db_Alpha
            ' Fourteen characters fit a CNPJ's digits only; the punctuated form, such as
            ' 12.345.678/0001-90, is eighteen characters and would not fit.
            .EditSize = 14
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(cnpjField)
        End With

        Dim cpfField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With cpfField
            .TableName = tableName
            .Name = "CPF"
            .Description = "CPF"
            .Type = BoFieldTypes.db_Alpha
            ' Eleven characters match a CPF stored as bare digits. With its dots and dash it would
            ' need fourteen.
            .EditSize = 11
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(cpfField)
        End With

        Dim ieField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With ieField
            .TableName = tableName
            .Name = "IE"
            .Description = "Inscrição Estadual"
            .Type = BoFieldTypes.db_Alpha
            ' The state registration is kept as text at the same width as the CNPJ, so any
            ' punctuation it carries uses up part of those fourteen characters.
            .EditSize = 14
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(ieField)
        End With

        Dim nameField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With nameField
            .TableName = tableName
            .Name = "xNome"
            .Description = "Razão Social ou Nome"
            .Type = BoFieldTypes.db_Alpha
            ' The name and most free-text columns below share a sixty-character limit; longer
            ' values must be cut down before they are written.
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(nameField)
        End With

        Dim phoneField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With phoneField
            .TableName = tableName
            .Name = "fone"
            .Description = "Telefone"
            .Type = BoFieldTypes.db_Alpha
            ' The phone is text, not a number, so leading zeros are kept, and it allows fourteen
            ' characters.
            .EditSize = 14
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(phoneField)
        End With

        Dim emailField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With emailField
            .TableName = tableName
            .Name = "email"
            .Description = "Endereço de email"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(emailField)
        End With

        Dim streetField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With streetField
            .TableName = tableName
            .Name = "xLgr"
            .Description = "Logradouro"
            .Type = BoFieldTypes.db_Alpha
            ' The street line is the widest column in the table at 254 characters.
            .EditSize = 254
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(streetField)
        End With

        Dim numberField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With numberField
            .TableName = tableName
            .Name = "nro"
            .Description = "Número"
            .Type = BoFieldTypes.db_Alpha
            ' The house number is stored as text, sixty characters wide, so values with letters or
            ' leading zeros are kept as written.
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(numberField)
        End With

        Dim complementField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With complementField
            .TableName = tableName
            .Name = "xCpl"
            .Description = "Complemento"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(complementField)
        End With

        Dim districtField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With districtField
            .TableName = tableName
            .Name = "xBairro"
            .Description = "Bairro"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(districtField)
        End With

        Dim cityCodeField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With cityCodeField
            .TableName = tableName
            .Name = "cMun"
            .Description = "Município (IBGE)"
            .Type = BoFieldTypes.db_Alpha
            ' Seven characters fit the IBGE municipality code. It is kept as text, so leading
            ' zeros and exact digits are preserved.
            .EditSize = 7
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(cityCodeField)
        End With

        Dim cityNameField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With cityNameField
            .TableName = tableName
            .Name = "xMun"
            .Description = "Nome do município"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(cityNameField)
        End With

        Dim zipField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With zipField
            .TableName = tableName
            .Name = "CEP"
            .Description = "CEP"
            .Type = BoFieldTypes.db_Alpha
            ' The postal code is eight characters, its digits without the hyphen; a formatted
            ' value such as 12345-678 would be one character too long.
            .EditSize = 8
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(zipField)
        End With

        Dim stateField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With stateField
            .TableName = tableName
            .Name = "UF"
            .Description = "UF"
            .Type = BoFieldTypes.db_Alpha
            ' Two characters hold the state abbreviation.
            .EditSize = 2
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(stateField)
        End With

        Dim countryCodeField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With countryCodeField
            .TableName = tableName
            .Name = "cPais"
            .Description = "Código do país (BACEN)"
            .Type = BoFieldTypes.db_Alpha
            ' Four characters hold the country code, kept as text like the municipality code.
            .EditSize = 4
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(countryCodeField)
        End With

        Dim countryNameField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With countryNameField
            .TableName = tableName
            .Name = "xPais"
            .Description = "Nome do país"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 60
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(countryNameField)
        End With

        Dim cardCodeField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With cardCodeField
            .TableName = tableName
            ' The thirty-character text column holds the business partner's code, which links the
            ' shipper row back to that partner.
            .Name = "CardCode"
            .Description = "Parceiro de negócio"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 30
            ' Every row names a business partner, though the field is not marked mandatory because
            ' a mandatory user field needs a default value and no partner code suits all rows. Both
            ' CNPJ and CPF are optional, so a row may hold neither.
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(cardCodeField)
        End With

        Dim docEntryField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With docEntryField
            .TableName = tableName
            .Name = "DocEntry"
            .Description = "Numerador NF"
            ' DocEntry is the only numeric column; it holds a whole number up to ten digits wide,
            ' so it can be compared to a document's numeric key without conversion.
            .Type = BoFieldTypes.db_Numeric
            .EditSize = 10
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(docEntryField)
        End With

        Dim objTypeField As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFieldsMD), SAPbobsCOM.UserFieldsMD)
        With objTypeField
            .TableName = tableName
            ' Together with DocEntry this text column identifies which document the shipper row
            ' belongs to, since a document number alone can repeat across object types.
            .Name = "ObjType"
            .Description = "Tipo NF"
            .Type = BoFieldTypes.db_Alpha
            .EditSize = 40
            .Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(objTypeField)
        End With

    End Sub

End Class
End Namespace
