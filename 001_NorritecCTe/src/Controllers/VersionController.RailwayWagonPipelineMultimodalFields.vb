' Registers the user tables and user fields for four kinds of CT-e data in the SAP Business One
' company held by _Company: railways involved, wagon details, pipeline modal data and multimodal
' data. Each of the four private routines follows the same path. It registers its table through
' UserTableController.AddUserTableMD with a fixed name, then builds one UserFieldsMD object per
' field, fills in the table, name, description, type and size, and passes it to
' UserFieldsMDHelper.AddIfNotExists. The routines share no state except _Company. None depends on
' another, so they can run in any order.
Imports SAPbobsCOM
Imports Norritec.CTe.Connection
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Controllers
Partial Public Class VersionController

#Region "Variáveis de Classe"

#End Region

    ''' <summary>
    ''' Builds the railways-involved table, with a company's identification data and full address in
    ''' columns, plus the DocEntry/ObjType pair that also ends all three other tables in this file.
    ''' It adds fourteen fields, and each one is written as a separate block in the same order.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_FERROENV()

        ' The same constant names the table in the AddUserTableMD call and in every field's
        ' TableName. Renaming it in one place moves all fields with it.
        Const tableName As String = "LORLEZA_CTE_FERROENV"

        ' The table is registered before any field because every field block that follows sets its
        ' TableName to this table. bott_NoObject makes it a plain table with no business object
        ' behind it.
        UserTableController.AddUserTableMD(_Company, tableName, "Ferrovias envolvidas", BoUTBTableType.bott_NoObject)

        ' Each field takes its own object from GetBusinessObject, so a property set for an earlier
        ' field, such as SubType, cannot carry over into the next one.
        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD1.TableName = tableName
        oUserFieldsMD1.Name = "CNPJ"
        oUserFieldsMD1.Description = "Número do CNPJ"
        oUserFieldsMD1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The 14 characters fit a CNPJ written as bare digits, for example 12345678000195, with no
        ' dots, slash or dash. Alpha keeps any leading zeros that a numeric column would drop.
        oUserFieldsMD1.EditSize = 14
        oUserFieldsMD1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD2.TableName = tableName
        oUserFieldsMD2.Name = "cInt"
        oUserFieldsMD2.Description = "Parceiro de negócio"
        oUserFieldsMD2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' This partner code field allows 15 characters, one more than the CNPJ and IE fields
        ' beside it. Values longer than that cannot be stored.
        oUserFieldsMD2.EditSize = 15
        oUserFieldsMD2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD3.TableName = tableName
        oUserFieldsMD3.Name = "IE"
        oUserFieldsMD3.Description = "Inscrição Estadual"
        oUserFieldsMD3.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD3.EditSize = 14
        oUserFieldsMD3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

        Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD4.TableName = tableName
        oUserFieldsMD4.Name = "xNome"
        oUserFieldsMD4.Description = "Razão Social ou Nome"
        oUserFieldsMD4.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The name allows 60 characters, the width that most of the address text fields in this
        ' table also use. Only the street field is longer.
        oUserFieldsMD4.EditSize = 60
        oUserFieldsMD4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

        Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD5.TableName = tableName
        oUserFieldsMD5.Name = "xLgr"
        oUserFieldsMD5.Description = "Logradouro"
        oUserFieldsMD5.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The street field takes 254 characters, the widest column in this file.
        oUserFieldsMD5.EditSize = 254
        oUserFieldsMD5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

        Dim oUserFieldsMD6 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD6.TableName = tableName
        oUserFieldsMD6.Name = "nro"
        oUserFieldsMD6.Description = "Número"
        oUserFieldsMD6.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The street number is alpha with room for 60 characters, so values such as "S/N" or
        ' "120-A" fit as well as plain digits.
        oUserFieldsMD6.EditSize = 60
        oUserFieldsMD6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD6)

        Dim oUserFieldsMD7 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD7.TableName = tableName
        oUserFieldsMD7.Name = "xCpl"
        oUserFieldsMD7.Description = "Complemento"
        oUserFieldsMD7.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD7.EditSize = 60
        oUserFieldsMD7.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD7)

        Dim oUserFieldsMD8 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD8.TableName = tableName
        oUserFieldsMD8.Name = "xBairro"
        oUserFieldsMD8.Description = "Bairro"
        oUserFieldsMD8.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD8.EditSize = 60
        oUserFieldsMD8.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD8)

        Dim oUserFieldsMD9 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD9.TableName = tableName
        oUserFieldsMD9.Name = "cMun"
        oUserFieldsMD9.Description = "Município (IBGE)"
        oUserFieldsMD9.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' A 7-character alpha field fits the 7-digit IBGE municipality code, such as 3550308, with
        ' no padding or conversion.
        oUserFieldsMD9.EditSize = 7
        oUserFieldsMD9.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD9)

        Dim oUserFieldsMD10 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD10.TableName = tableName
        oUserFieldsMD10.Name = "xMun"
        oUserFieldsMD10.Description = "Nome do município"
        oUserFieldsMD10.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD10.EditSize = 60
        oUserFieldsMD10.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD10)

        Dim oUserFieldsMD11 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD11.TableName = tableName
        oUserFieldsMD11.Name = "CEP"
        oUserFieldsMD11.Description = "CEP"
        oUserFieldsMD11.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' The CEP is kept as 8 characters, which means the bare digits with no hyphen, such as
        ' 01310100. A value written with a hyphen would be 9 characters and would not fit.
        oUserFieldsMD11.EditSize = 8
        oUserFieldsMD11.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD11)

        Dim oUserFieldsMD12 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD12.TableName = tableName
        oUserFieldsMD12.Name = "UF"
        oUserFieldsMD12.Description = "UF"
        oUserFieldsMD12.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Two characters hold a state abbreviation such as SP.
        oUserFieldsMD12.EditSize = 2
        oUserFieldsMD12.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD12)

        Dim oUserFieldsMD13 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD13.TableName = tableName
        oUserFieldsMD13.Name = "DocEntry"
        oUserFieldsMD13.Description = "Numerador NF"
        ' DocEntry is numeric with size 10, while the ObjType that follows is alpha with size 40.
        ' All four tables in this file use these same types and sizes for the pair, so keep the
        ' definitions in step if either one changes.
        oUserFieldsMD13.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        oUserFieldsMD13.EditSize = 10
        oUserFieldsMD13.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD13)

        Dim oUserFieldsMD14 As SAPbobsCOM.UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), SAPbobsCOM.UserFieldsMD)
        oUserFieldsMD14.TableName = tableName
        oUserFieldsMD14.Name = "ObjType"
        oUserFieldsMD14.Description = "Tipo NF"
        oUserFieldsMD14.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        oUserFieldsMD14.EditSize = 40
        oUserFieldsMD14.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD14)

    End Sub


    ''' <summary>
    ''' Builds the wagon-details table. It has one alpha identifier, one alpha type code, three
    ''' tonnage measurements and the DocEntry/ObjType pair, seven fields in all.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_DETVAG()

        Const tableName As String = "LORLEZA_CTE_DETVAG"


        ' As in the other routines, the table is registered before its fields are added.
        UserTableController.AddUserTableMD(_Company, tableName, "Detalhes dos Vagões", BoUTBTableType.bott_NoObject)

        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD1.TableName = tableName
        oUserFieldsMD1.Name = "nVag"
        oUserFieldsMD1.Description = "Nº de Identificação do vagão"
        oUserFieldsMD1.Type = BoFieldTypes.db_Alpha
        ' The wagon identifier allows only 8 characters, so a longer identifier cannot be stored
        ' in this column.
        oUserFieldsMD1.EditSize = 8
        oUserFieldsMD1.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD2.TableName = tableName
        oUserFieldsMD2.Name = "cap"
        oUserFieldsMD2.Description = "Capacidade em Toneladas"
        ' The three tonnage fields are Float with the Measurement subtype and set no EditSize. The
        ' type and subtype are all that these blocks supply for them.
        oUserFieldsMD2.Type = BoFieldTypes.db_Float
        oUserFieldsMD2.SubType = BoFldSubTypes.st_Measurement
        oUserFieldsMD2.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD3.TableName = tableName
        oUserFieldsMD3.Name = "tpVag"
        oUserFieldsMD3.Description = "Tipo de Vagão"
        oUserFieldsMD3.Type = BoFieldTypes.db_Alpha
        ' The wagon type is a 3-character alpha code and is not checked here against any list of
        ' values.
        oUserFieldsMD3.EditSize = 3
        oUserFieldsMD3.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

        Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD4.TableName = tableName
        oUserFieldsMD4.Name = "pesoR"
        oUserFieldsMD4.Description = "Peso Real em Toneladas"
        oUserFieldsMD4.Type = BoFieldTypes.db_Float
        oUserFieldsMD4.SubType = BoFldSubTypes.st_Measurement
        oUserFieldsMD4.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

        Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD5.TableName = tableName
        ' Base-of-calculation weight is defined exactly like the capacity and real-weight fields,
        ' so all three tonnage columns share one numeric format.
        oUserFieldsMD5.Name = "pesoBC"
        oUserFieldsMD5.Description = "Peso BC de Frete em Toneladas"
        oUserFieldsMD5.Type = BoFieldTypes.db_Float
        oUserFieldsMD5.SubType = BoFldSubTypes.st_Measurement
        oUserFieldsMD5.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

        Dim oUserFieldsMD6 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD6.TableName = tableName
        ' The same DocEntry definition as in the railways table, so rows in both tables can hold
        ' the same document number.
        oUserFieldsMD6.Name = "DocEntry"
        oUserFieldsMD6.Description = "Numerador NF"
        oUserFieldsMD6.Type = BoFieldTypes.db_Numeric
        oUserFieldsMD6.EditSize = 10
        oUserFieldsMD6.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD6)

        Dim oUserFieldsMD7 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields),
                  UserFieldsMD)
        oUserFieldsMD7.TableName = tableName
        oUserFieldsMD7.Name = "ObjType"
        oUserFieldsMD7.Description = "Tipo NF"
        oUserFieldsMD7.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD7.EditSize = 40
        oUserFieldsMD7.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD7)

    End Sub


    ''' <summary>
    ''' Builds the pipeline-modal table with a tariff price, a service start date, a service end
    ''' date and the DocEntry/ObjType pair.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_DUTO()

        Const tableName As String = "LORLEZA_CTE_DUTO"

        ' Registers the table first, so the five field blocks below have a table to attach to.
        UserTableController.AddUserTableMD(_Company, tableName, "Modal Dutoviário", BoUTBTableType.bott_NoObject)

        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD1.TableName = tableName
        oUserFieldsMD1.Name = "vTar"
        oUserFieldsMD1.Description = "Valor da tarifa"
        oUserFieldsMD1.Type = BoFieldTypes.db_Float
        ' The tariff uses the Price subtype rather than Measurement, unlike the tonnage fields.
        ' SAP Business One applies its price formatting to this column.
        oUserFieldsMD1.SubType = BoFldSubTypes.st_Price
        oUserFieldsMD1.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD2.TableName = tableName
        oUserFieldsMD2.Name = "dIni"
        oUserFieldsMD2.Description = "Data Início prestação serviço"
        ' Date fields set neither EditSize nor SubType. Nothing here requires dFim to be on or
        ' after dIni; both dates are optional.
        oUserFieldsMD2.Type = BoFieldTypes.db_Date
        oUserFieldsMD2.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD3.TableName = tableName
        oUserFieldsMD3.Name = "dFim"
        oUserFieldsMD3.Description = "Data Fim prestação serviço"
        oUserFieldsMD3.Type = BoFieldTypes.db_Date
        oUserFieldsMD3.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

        Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD4.TableName = tableName
        ' The same DocEntry/ObjType pair closes this table, matching the two routines above and
        ' the one below.
        oUserFieldsMD4.Name = "DocEntry"
        oUserFieldsMD4.Description = "Numerador NF"
        oUserFieldsMD4.Type = BoFieldTypes.db_Numeric
        oUserFieldsMD4.EditSize = 10
        oUserFieldsMD4.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

        Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD5.TableName = tableName
        oUserFieldsMD5.Name = "ObjType"
        oUserFieldsMD5.Description = "Tipo NF"
        oUserFieldsMD5.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD5.EditSize = 40
        oUserFieldsMD5.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

    End Sub


    ''' <summary>
    ''' Builds the multimodal table with a COTM number, a one-character negotiable indicator and the
    ''' DocEntry/ObjType pair, four fields in all.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_MULTIMODAL()

        Const tableName As String = "LORLEZA_CTE_MULTIMODAL"

        ' As in the other routines, the table is registered before any of its fields.
        UserTableController.AddUserTableMD(_Company, tableName, "Informações do Multimodal", BoUTBTableType.bott_NoObject)

        Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD1.TableName = tableName
        oUserFieldsMD1.Name = "COTM"
        oUserFieldsMD1.Description = "Nº COTM"
        oUserFieldsMD1.Type = BoFieldTypes.db_Alpha
        ' The COTM number is alpha with 20 characters. Only its length is limited, not its format.
        oUserFieldsMD1.EditSize = 20
        oUserFieldsMD1.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

        Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD2.TableName = tableName
        oUserFieldsMD2.Name = "indNegociavel"
        oUserFieldsMD2.Description = "Indicador Negociável"
        oUserFieldsMD2.Type = BoFieldTypes.db_Alpha
        ' A single-character column holds the indicator as one code character, such as 0 or 1. No
        ' list of valid values is attached, so any one character is accepted.
        oUserFieldsMD2.EditSize = 1
        oUserFieldsMD2.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

        Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD3.TableName = tableName
        ' The last two fields repeat the document link used in every table of this file, with the
        ' same types and sizes, as numeric 10 and alpha 40.
        oUserFieldsMD3.Name = "DocEntry"
        oUserFieldsMD3.Description = "Numerador NF"
        oUserFieldsMD3.Type = BoFieldTypes.db_Numeric
        oUserFieldsMD3.EditSize = 10
        oUserFieldsMD3.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

        Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD =
            CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
        oUserFieldsMD4.TableName = tableName
        oUserFieldsMD4.Name = "ObjType"
        oUserFieldsMD4.Description = "Tipo NF"
        oUserFieldsMD4.Type = BoFieldTypes.db_Alpha
        oUserFieldsMD4.EditSize = 40
        oUserFieldsMD4.Mandatory = BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

    End Sub

End Class
End Namespace
