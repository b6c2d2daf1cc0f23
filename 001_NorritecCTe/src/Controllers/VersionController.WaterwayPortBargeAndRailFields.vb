' Defines the storage for waterway, barge, port and rail data by registering SAP Business One user
' tables and their user fields through the DI API. Each method follows the same sequence. It
' registers the table with UserTableController.AddUserTableMD. Then, for every column, it gets a
' fresh UserFieldsMD object from the shared _Company connection, fills in table, name, label, type
' and size, and passes it to UserFieldsMDHelper.AddIfNotExists. The waterway, barge and rail
' tables end with an identical DocEntry and ObjType pair, while the port table holds only a name.
' Each method touches only its own table, so the four do not depend on each other's order.
Imports Norritec.CTe.Helpers

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Registers the waterway table and its fourteen columns. Every column repeats the same
        ''' property pattern, so a new column is added by copying one block and changing its name,
        ''' label, type and size.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_AQUAV()

            ' The constant is reused as every field's TableName, so all fields land on the table
            ' registered just below; renaming it here moves every field with it.
            Const TableName As String = "LORLEZA_CTE_AQUAV"

            ' The table is registered before any field because every following UserFieldsMD
            ' targets it by name; bott_NoObject makes it a plain table that is not bound to a
            ' user-defined object.
            UserTableController.AddUserTableMD(_Company, TableName, "Modal Aquaviário", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' A new UserFieldsMD is requested for each field instead of reusing one, so properties
            ' set for one column, such as SubType here, do not carry into the next.
            Dim CampoVPrest As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoVPrest.TableName = TableName
            CampoVPrest.Name = "vPrest"
            CampoVPrest.Description = "Valor BC do AFRMM"
            ' Float with the st_Sum subtype is used for the amount columns, which set no EditSize,
            ' unlike the text and numeric columns.
            CampoVPrest.Type = SAPbobsCOM.BoFieldTypes.db_Float
            CampoVPrest.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            CampoVPrest.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoVPrest)

            Dim CampoVAFRMM As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoVAFRMM.TableName = TableName
            CampoVAFRMM.Name = "vAFRMM"
            CampoVAFRMM.Description = "Valor do AFRMM"
            CampoVAFRMM.Type = SAPbobsCOM.BoFieldTypes.db_Float
            CampoVAFRMM.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            CampoVAFRMM.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoVAFRMM)

            Dim CampoNBooking As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoNBooking.TableName = TableName
            CampoNBooking.Name = "nBooking"
            CampoNBooking.Description = "Número do Booking (reserva)"
            ' Stored as text of at most ten characters rather than as a number, so values with
            ' letters or leading zeros are kept as entered; the control number below uses the same
            ' definition.
            CampoNBooking.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoNBooking.EditSize = 10
            CampoNBooking.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoNBooking)

            Dim CampoNCtrl As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoNCtrl.TableName = TableName
            CampoNCtrl.Name = "nCtrl"
            CampoNCtrl.Description = "Número de Controle"
            CampoNCtrl.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoNCtrl.EditSize = 10
            CampoNCtrl.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoNCtrl)

            Dim CampoNavio As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoNavio.TableName = TableName
            CampoNavio.Name = "xNavio"
            CampoNavio.Description = "Identificação do Navio"
            CampoNavio.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Sixty characters matches the three port columns below, the port name column and the
            ' barge identifier, so a value taken from one fits in the others.
            CampoNavio.EditSize = 60
            CampoNavio.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoNavio)

            Dim CampoNViag As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoNViag.TableName = TableName
            CampoNViag.Name = "nViag"
            CampoNViag.Description = "Número da Viagem"
            ' Unlike the booking and control numbers, the voyage number is a numeric field of
            ' width ten, so it holds digits only.
            CampoNViag.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            CampoNViag.EditSize = 10
            CampoNViag.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoNViag)

            Dim CampoDirec As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoDirec.TableName = TableName
            CampoDirec.Name = "direc"
            CampoDirec.Description = "Direção"
            CampoDirec.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Width 1 limits the direction to a single-character code; the navigation type below
            ' uses the same one-character limit.
            CampoDirec.EditSize = 1
            CampoDirec.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoDirec)

            Dim CampoPrtEmb As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoPrtEmb.TableName = TableName
            ' The embarkation, transshipment and destination port columns share one
            ' sixty-character text definition and differ only in name and label.
            CampoPrtEmb.Name = "prtEmb"
            CampoPrtEmb.Description = "Porto de Embarque"
            CampoPrtEmb.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoPrtEmb.EditSize = 60
            CampoPrtEmb.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoPrtEmb)

            Dim CampoPrtTrans As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoPrtTrans.TableName = TableName
            CampoPrtTrans.Name = "prtTrans"
            CampoPrtTrans.Description = "Porto de Transbordo"
            CampoPrtTrans.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoPrtTrans.EditSize = 60
            CampoPrtTrans.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoPrtTrans)

            Dim CampoPrtDest As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoPrtDest.TableName = TableName
            CampoPrtDest.Name = "prtDest"
            CampoPrtDest.Description = "Porto de Destino"
            CampoPrtDest.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoPrtDest.EditSize = 60
            CampoPrtDest.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoPrtDest)

            Dim CampoTpNav As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoTpNav.TableName = TableName
            CampoTpNav.Name = "tpNav"
            CampoTpNav.Description = "Tipo de Navegação"
            CampoTpNav.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoTpNav.EditSize = 1
            CampoTpNav.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoTpNav)

            Dim CampoIrin As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoIrin.TableName = TableName
            CampoIrin.Name = "irin"
            CampoIrin.Description = "Irin do navio"
            CampoIrin.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Ten-character text, like the booking and control numbers.
            CampoIrin.EditSize = 10
            CampoIrin.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoIrin)

            ' The DocEntry and ObjType pair closes this table and is defined identically in the
            ' barge and rail tables. Keeping the three definitions in step lets rows from any of
            ' them be matched with the same two values.
            Dim CampoDocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoDocEntry.TableName = TableName
            CampoDocEntry.Name = "DocEntry"
            CampoDocEntry.Description = "Numerador NF"
            ' Numeric with width ten, the same definition as the voyage number.
            CampoDocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            CampoDocEntry.EditSize = 10
            CampoDocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoDocEntry)

            ' ObjType is stored as forty-character text, not as a number, so whatever object type
            ' code is written here is kept as a string.
            Dim CampoTipoNF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoTipoNF.TableName = TableName
            CampoTipoNF.Name = "ObjType"
            CampoTipoNF.Description = "Tipo NF"
            CampoTipoNF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoTipoNF.EditSize = 40
            CampoTipoNF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoTipoNF)

        End Sub

        ''' <summary>
        ''' Registers the port register, the smallest table here, with a single name column and no
        ''' DocEntry or ObjType pair, so nothing in its definition ties a row to a document.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_PORTOS()

            Const TableName As String = "LORLEZA_CTE_PORTOS"

            ' Registered before its only field, for the same reason as the waterway table.
            UserTableController.AddUserTableMD(_Company, TableName, "Cadastro de Portos", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim CampoNome As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoNome.TableName = TableName
            CampoNome.Name = "xNome"
            CampoNome.Description = "Nome do porto"
            CampoNome.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Sixty characters, the same limit as the port columns of the waterway table.
            CampoNome.EditSize = 60
            CampoNome.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoNome)

        End Sub

        ''' <summary>
        ''' Registers the barge table with one identifier column plus the shared document pair; it
        ''' has no column in common with the waterway table other than that pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_BALSA()

            Const TableName As String = "LORLEZA_CTE_BALSA"

            UserTableController.AddUserTableMD(_Company, TableName, "Balsas", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim CampoxBalsa As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoxBalsa.TableName = TableName
            CampoxBalsa.Name = "xBalsa"
            CampoxBalsa.Description = "Identificador da Balsa"
            CampoxBalsa.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Sixty characters, the widest text limit used in this file after the forty-character
            ' ObjType, matching the vessel and port names.
            CampoxBalsa.EditSize = 60
            CampoxBalsa.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoxBalsa)

            ' Same definition as the waterway table's DocEntry; a change to one should be mirrored
            ' in the other two tables.
            Dim CampoDocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoDocEntry.TableName = TableName
            CampoDocEntry.Name = "DocEntry"
            CampoDocEntry.Description = "Numerador NF"
            CampoDocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            CampoDocEntry.EditSize = 10
            CampoDocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoDocEntry)

            Dim CampoTipoNF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoTipoNF.TableName = TableName
            CampoTipoNF.Name = "ObjType"
            CampoTipoNF.Description = "Tipo NF"
            CampoTipoNF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoTipoNF.EditSize = 40
            CampoTipoNF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoTipoNF)

        End Sub

        ''' <summary>
        ''' Registers the rail table. It holds single-character codes for traffic type, billing
        ''' responsibility and issuing railway, a ten-character flow, a seven-character train
        ''' identifier, a freight amount and the shared document pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_FERROV()

            Const TableName As String = "LORLEZA_CTE_FERROV"

            UserTableController.AddUserTableMD(_Company, TableName, "Modal Ferroviário", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            Dim CampoTpTraf As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoTpTraf.TableName = TableName
            CampoTpTraf.Name = "tpTraf"
            CampoTpTraf.Description = "Tipo de Tráfego"
            CampoTpTraf.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' One character holds the traffic type code; respFat and ferrEmi below use the same
            ' width.
            CampoTpTraf.EditSize = 1
            CampoTpTraf.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoTpTraf)

            Dim CampoFluxo As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoFluxo.TableName = TableName
            CampoFluxo.Name = "fluxo"
            CampoFluxo.Description = "Fluxo Ferroviário"
            CampoFluxo.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Ten-character text, so flow codes with letters or leading zeros are kept as entered.
            CampoFluxo.EditSize = 10
            CampoFluxo.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoFluxo)

            Dim CampoIdTrem As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoIdTrem.TableName = TableName
            CampoIdTrem.Name = "idTrem"
            CampoIdTrem.Description = "Identificação do trem"
            CampoIdTrem.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Seven characters is the only width in this file between one and ten, so a longer
            ' train identifier would need this field widened.
            CampoIdTrem.EditSize = 7
            CampoIdTrem.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoIdTrem)

            ' Amount column defined like vPrest and vAFRMM: Float with st_Sum and no EditSize.
            Dim CampoVFrete As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoVFrete.TableName = TableName
            CampoVFrete.Name = "vFrete"
            CampoVFrete.Description = "Valor do Frete"
            CampoVFrete.Type = SAPbobsCOM.BoFieldTypes.db_Float
            CampoVFrete.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            CampoVFrete.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoVFrete)

            Dim CampoRespFat As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoRespFat.TableName = TableName
            CampoRespFat.Name = "respFat"
            CampoRespFat.Description = "Responsável pelo Faturamento"
            CampoRespFat.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Single-character code, the same width as the traffic type and the issuing railway.
            CampoRespFat.EditSize = 1
            CampoRespFat.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoRespFat)

            Dim CampoFerrEmi As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoFerrEmi.TableName = TableName
            CampoFerrEmi.Name = "ferrEmi"
            CampoFerrEmi.Description = "Ferrovia Emitente do CTe"
            CampoFerrEmi.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoFerrEmi.EditSize = 1
            CampoFerrEmi.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoFerrEmi)

            ' From here the rail table repeats the shared DocEntry and ObjType definitions used by
            ' the waterway and barge tables.
            Dim CampoDocEntry As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoDocEntry.TableName = TableName
            CampoDocEntry.Name = "DocEntry"
            CampoDocEntry.Description = "Numerador NF"
            CampoDocEntry.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            CampoDocEntry.EditSize = 10
            CampoDocEntry.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoDocEntry)

            Dim CampoTipoNF As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            CampoTipoNF.TableName = TableName
            CampoTipoNF.Name = "ObjType"
            CampoTipoNF.Description = "Tipo NF"
            CampoTipoNF.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            CampoTipoNF.EditSize = 40
            CampoTipoNF.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(CampoTipoNF)

        End Sub

    End Class
End Namespace
