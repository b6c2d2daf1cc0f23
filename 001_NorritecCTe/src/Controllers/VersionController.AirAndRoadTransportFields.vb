' Creates the SAP Business One user tables that hold CT-e air-modal data, handling information,
' special-cargo codes, road-modal data and associated collection orders, and declares the fields
' of each table. Each Sub first registers its table through UserTableController.AddUserTableMD and
' then builds one UserFieldsMD object per field from the shared _Company connection. Each field
' object has its table, name, description, type, size and optional flag set before it is handed to
' UserFieldsMDHelper.AddIfNotExists. Every table also gets a numeric DocEntry and an alphanumeric
' ObjType field, which their descriptions tie to an NF document number and type.
Imports Norritec.CTe.Helpers

Namespace Controllers


    Partial Public Class VersionController

#Region "Tabelas"

        ''' <summary>
        ''' Builds the air-modal table and then its fields, one block per field. The table call
        ''' comes first so that each later TableName assignment names a table that has already been
        ''' registered. Every field is optional (tNO), so rows can be saved with any of these
        ''' columns left empty.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_AEREO()
            ' The same string is passed to AddUserTableMD and assigned to every field's TableName
            ' below, so renaming the table means changing only this line.
            Dim table As String = "LORLEZA_CTE_AEREO"
            ' bott_NoObject registers a plain user table that is not bound to a user-defined
            ' object, so its rows are read and written directly rather than through a UDO.
            Call UserTableController.AddUserTableMD(_Company, table, "Modal Aéreo", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' One variable is reused for every field, but each block fetches a new object from
            ' GetBusinessObject first. Reusing the previous object would carry its settings
            ' forward, for example the SubType st_Sum set on vTar would still be present when
            ' xDime is defined.
            Dim oUserFieldMD As SAPbobsCOM.UserFieldsMD

            '1_nMinu
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "nMinu"
            oUserFieldMD.Description = "Número da Minuta"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' For db_Alpha fields, EditSize is the maximum number of characters, so a 21-character
            ' value would not fit in this field.
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_nOCA
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "nOCA"
            oUserFieldMD.Description = "Nº Operacional CT Aéreo"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_dPrevAereo
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "dPrevAereo"
            oUserFieldMD.Description = "Data prevista da entrega"
            ' Date fields set no EditSize because the db_Date type fixes the storage format.
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Date
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_xLAgEmi
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "xLAgEmi"
            oUserFieldMD.Description = "Identificação do Emissor"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_IdT
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "IdT"
            oUserFieldMD.Description = "Identificação Interna Tomador"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Allows up to 14 characters for this identifier.
            oUserFieldMD.EditSize = 14
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_CL
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "CL"
            oUserFieldMD.Description = "Classe"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' A single-character field, so only one-letter class codes fit.
            oUserFieldMD.EditSize = 1
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_cTar
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "cTar"
            oUserFieldMD.Description = "Código da Tarifa"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' A four-character code column.
            oUserFieldMD.EditSize = 4
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_vTar
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "vTar"
            oUserFieldMD.Description = "Valor da Tarifa"
            ' db_Float combined with the st_Sum subtype declares an amount column, so it takes no
            ' EditSize; precision follows from the type and subtype rather than a character
            ' length.
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Float
            oUserFieldMD.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_xDime
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "xDime"
            oUserFieldMD.Description = "Dimensão"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 14
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_DocEntry
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            ' DocEntry is numeric with up to 10 digits. Together with ObjType below it forms the
            ' pair that every table in this file declares, and which the descriptions tie to an NF
            ' document's number and type.
            oUserFieldMD.Name = "DocEntry"
            oUserFieldMD.Description = "Numerador NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldMD.EditSize = 10
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_ObjType
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "ObjType"
            oUserFieldMD.Description = "Tipo NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' ObjType is stored as text of up to 40 characters rather than as a number, unlike
            ' DocEntry.
            oUserFieldMD.EditSize = 40
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)
        End Sub

        ''' <summary>
        ''' Builds the handling-information table, which holds one two-character code field plus the
        ''' same DocEntry/ObjType pair declared in every other table here.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFMANU()
            Dim table As String = "LORLEZA_CTE_INFMANU"
            Call UserTableController.AddUserTableMD(_Company, table, "Informações de manuseio", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim oUserFieldMD As SAPbobsCOM.UserFieldsMD

            '1_cInfManu
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "cInfManu"
            oUserFieldMD.Description = "Informações de manuseio"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Two characters, so a code such as "01" fits but a three-character code does not.
            oUserFieldMD.EditSize = 2
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_DocEntry
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "DocEntry"
            oUserFieldMD.Description = "Numerador NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldMD.EditSize = 10
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_ObjType
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "ObjType"
            oUserFieldMD.Description = "Tipo NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 40
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)
        End Sub

        ''' <summary>
        ''' Builds the special-cargo table. Here the DocEntry/ObjType pair is created before the
        ''' data field, whereas the other tables in this file create it last.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_CARGAESP()
            Dim table As String = "LORLEZA_CTE_CARGAESP"
            Call UserTableController.AddUserTableMD(_Company, table, "Informações cargas especiais", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim oUserFieldMD As SAPbobsCOM.UserFieldsMD

            '1_DocEntry
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "DocEntry"
            oUserFieldMD.Description = "Numerador NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldMD.EditSize = 10
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_ObjType
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "ObjType"
            oUserFieldMD.Description = "Tipo NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 40
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_cIMP
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "cIMP"
            oUserFieldMD.Description = "Carga especial"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' cIMP holds a code of at most three characters.
            oUserFieldMD.EditSize = 3
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)
        End Sub

        ''' <summary>
        ''' Builds the road-modal table with its registration number, expected date, indicator and
        ''' CIOT fields, followed by the usual DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_RODO()
            Dim table As String = "LORLEZA_CTE_RODO"
            ' This table description is 30 characters long and ends mid-word, the same length as
            ' the dPrev field description below.
            Call UserTableController.AddUserTableMD(_Company, table, "Informações do modal Rodoviári", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim oUserFieldMD As SAPbobsCOM.UserFieldsMD

            '1_RNTRC Número de Registro Nacional de Transportadores Rodoviários de Carga
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "RNTRC"
            oUserFieldMD.Description = "Nº RNTRC"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The RNTRC number is kept as text of up to 20 characters.
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_dPrev
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "dPrev"
            ' This description is also exactly 30 characters, cut short at "Rec".
            oUserFieldMD.Description = "Data prevista p/entrega no Rec"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Date
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_lota
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "lota"
            oUserFieldMD.Description = "Indicador de Lotação"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The lota indicator is a single character.
            oUserFieldMD.EditSize = 1
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '2_CIOT
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "CIOT"
            oUserFieldMD.Description = "CIOT"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' CIOT uses the same 20-character alphanumeric size as RNTRC. Unlike the others, its
            ' marker comment carries a 2_ prefix instead of 1_.
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_DocEntry
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "DocEntry"
            oUserFieldMD.Description = "Numerador NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldMD.EditSize = 10
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_ObjType
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "ObjType"
            oUserFieldMD.Description = "Tipo NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 40
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)
        End Sub

        ''' <summary>
        ''' Builds the collection-order table. Each field describes one order (series, number, issue
        ''' date) and the party tied to it (CNPJ, business partner code, state registration, state
        ''' abbreviation, phone), ending with the DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_OCC()
            Dim table As String = "LORLEZA_CTE_OCC"
            Call UserTableController.AddUserTableMD(_Company, table, "Ordens de Coleta associados", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim oUserFieldMD As SAPbobsCOM.UserFieldsMD

            '1_serie
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "serie"
            oUserFieldMD.Description = "Série da OCC"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The series is limited to three characters.
            oUserFieldMD.EditSize = 3
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_nOcc
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "nOcc"
            oUserFieldMD.Description = "Número da OCC"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 20
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_dEmi
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "dEmi"
            oUserFieldMD.Description = "Data de emissão da OCC"
            ' The issue date is declared like the other date fields here, as db_Date with no
            ' EditSize.
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Date
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_CNPJ
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "CNPJ"
            oUserFieldMD.Description = "Número do CNPJ"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The CNPJ is stored as 14 alphanumeric characters instead of a number. That keeps
            ' leading zeros: "01234567000189" keeps all 14 digits as text, but as a number it
            ' would lose its first 0.
            oUserFieldMD.EditSize = 14
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_cInt
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "cInt"
            oUserFieldMD.Description = "Parceiro de negócio"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Fifteen characters are allowed for the business-partner code, one more than the CNPJ
            ' and IE fields.
            oUserFieldMD.EditSize = 15
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_IE
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "IE"
            oUserFieldMD.Description = "Inscrição Estadual"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 14
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_UF
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "UF"
            oUserFieldMD.Description = "Sigla da UF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Two characters are enough for a state abbreviation such as "SP".
            oUserFieldMD.EditSize = 2
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_fone
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "fone"
            oUserFieldMD.Description = "Telefone"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The phone number is kept as text of up to 14 characters, so punctuation or leading
            ' zeros survive as entered.
            oUserFieldMD.EditSize = 14
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_DocEntry
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "DocEntry"
            oUserFieldMD.Description = "Numerador NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            ' The same 10-digit DocEntry declared for every other table, so rows from all five
            ' tables can be matched to a document the same way.
            oUserFieldMD.EditSize = 10
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)

            '1_ObjType
            oUserFieldMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldMD.TableName = table
            oUserFieldMD.Name = "ObjType"
            oUserFieldMD.Description = "Tipo NF"
            oUserFieldMD.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldMD.EditSize = 40
            oUserFieldMD.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserFieldMD)
        End Sub

#End Region

    End Class

End Namespace
