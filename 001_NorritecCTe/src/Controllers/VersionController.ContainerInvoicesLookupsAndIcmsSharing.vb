' Extends the version upgrade in SAP Business One with the user tables and fields behind several
' CT-e data groups, built through the DI API company object _Company. Each method follows the same
' pattern: optionally create a no-object user table, then build one UserFieldsMD per column and
' hand it to UserFieldsMDHelper.AddIfNotExists. Two methods instead register a saved query under
' the CT-e query category and bind it to the Code and Name columns of a lookup table. The field
' methods depend on their target tables existing first, and the binding methods depend on the port
' and vehicle tables being registered before GetIdUserTable is asked for their ids.
Imports System.Windows.Forms
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Builds the table that lists the invoices inside a container when they are identified by
        ''' series and number. Several rows can share one CodeDetCont value, so one container entry
        ''' can own many invoices.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_AQ_INFNF()

            ' The name is given without the "@" prefix, because SAP adds it to user tables itself,
            ' and the same string is reused as TableName on every field below.
            Dim U_Table = "LORLEZA_CTE_AQ_INFNF"

            ' The table is requested before any field because a user field can only be attached to
            ' a table that already exists. bott_NoObject makes a plain table with Code and Name
            ' columns that is not tied to a registered object.
            UserTableController.AddUserTableMD(_Company, U_Table, "NFs Conteiners", BoUTBTableType.bott_NoObject)

            ' Each column gets its own UserFieldsMD from GetBusinessObject rather than reusing one
            ' object. Without TableName, Name and Type set, the field has no target or data type.
            Dim oUserField_CodeDetCont As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_CodeDetCont.TableName = U_Table
            oUserField_CodeDetCont.Name = "CodeDetCont"
            oUserField_CodeDetCont.Description = "Code Tab DetCont"
            oUserField_CodeDetCont.Type = BoFieldTypes.db_Alpha
            ' Size 8 limits the stored parent code to eight characters, so a longer code written
            ' into this column would not fit.
            oUserField_CodeDetCont.EditSize = 8
            oUserField_CodeDetCont.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_CodeDetCont)

            ' Series and number are both stored as alphanumeric text. Leading zeros and non-digit
            ' characters survive that way, and nothing is summed on them.
            Dim oUserField_serie As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_serie.TableName = U_Table
            oUserField_serie.Name = "serie"
            oUserField_serie.Description = "Série"
            oUserField_serie.Type = BoFieldTypes.db_Alpha
            oUserField_serie.EditSize = 3
            oUserField_serie.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_serie)

            Dim oUserField_nDoc As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_nDoc.TableName = U_Table
            oUserField_nDoc.Name = "nDoc"
            oUserField_nDoc.Description = "Número"
            oUserField_nDoc.Type = BoFieldTypes.db_Alpha
            oUserField_nDoc.EditSize = 20
            oUserField_nDoc.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_nDoc)

            ' A float with the measurement subtype, so its decimal places follow the company's
            ' measurement setting and not the price or amount settings.
            Dim oUserField_unidRat As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_unidRat.TableName = U_Table
            oUserField_unidRat.Name = "unidRat"
            oUserField_unidRat.Description = "Unidade de medida rateada"
            oUserField_unidRat.Type = BoFieldTypes.db_Float
            oUserField_unidRat.SubType = BoFldSubTypes.st_Measurement
            oUserField_unidRat.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_unidRat)

            ' DocEntry and ObjType together point back to a source document. A DocEntry value
            ' alone can repeat across different document types, so the pair is needed to find the
            ' right one.
            Dim oUserField_DocEntry As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_DocEntry.TableName = U_Table
            oUserField_DocEntry.Name = "DocEntry"
            oUserField_DocEntry.Description = "Numerador NF"
            oUserField_DocEntry.Type = BoFieldTypes.db_Numeric
            oUserField_DocEntry.EditSize = 10
            oUserField_DocEntry.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_DocEntry)

            ' Forty characters of free text is stored for the document type, and the code does not
            ' limit it to any list of values.
            Dim oUserField_ObjType As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_ObjType.TableName = U_Table
            oUserField_ObjType.Name = "ObjType"
            oUserField_ObjType.Description = "Tipo NF"
            oUserField_ObjType.Type = BoFieldTypes.db_Alpha
            oUserField_ObjType.EditSize = 40
            oUserField_ObjType.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_ObjType)

        End Sub

        ''' <summary>
        ''' The electronic-invoice counterpart of the table above. An access key replaces series and
        ''' number, while the container link, apportioned unit and document reference stay the same.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_AQ_INFNFE()

            Dim U_Table = "LORLEZA_CTE_AQ_INFNFE"

            UserTableController.AddUserTableMD(_Company, U_Table, "NFes Conteiners", BoUTBTableType.bott_NoObject)

            Dim oUserField_CodeDetCont As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_CodeDetCont.TableName = U_Table
            oUserField_CodeDetCont.Name = "CodeDetCont"
            oUserField_CodeDetCont.Description = "Code Tab DetCont"
            oUserField_CodeDetCont.Type = BoFieldTypes.db_Alpha
            oUserField_CodeDetCont.EditSize = 8
            oUserField_CodeDetCont.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_CodeDetCont)

            ' The column is named chCte, and its size of 44 matches the fixed length of an
            ' electronic invoice access key. Kept as text, every digit of the key is preserved
            ' exactly.
            Dim oUserField_chCte As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_chCte.TableName = U_Table
            oUserField_chCte.Name = "chCte"
            oUserField_chCte.Description = "Chave de acesso NF-e"
            oUserField_chCte.Type = BoFieldTypes.db_Alpha
            oUserField_chCte.EditSize = 44
            oUserField_chCte.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_chCte)

            Dim oUserField_unidRat As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_unidRat.TableName = U_Table
            oUserField_unidRat.Name = "unidRat"
            oUserField_unidRat.Description = "Unidade de medida rateada"
            oUserField_unidRat.Type = BoFieldTypes.db_Float
            oUserField_unidRat.SubType = BoFldSubTypes.st_Measurement
            oUserField_unidRat.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_unidRat)

            ' Same DocEntry and ObjType pair as in the paper invoice table, so code that reads one
            ' table can resolve documents from the other in the same way.
            Dim oUserField_DocEntry As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_DocEntry.TableName = U_Table
            oUserField_DocEntry.Name = "DocEntry"
            oUserField_DocEntry.Description = "Numerador NF"
            oUserField_DocEntry.Type = BoFieldTypes.db_Numeric
            oUserField_DocEntry.EditSize = 10
            oUserField_DocEntry.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_DocEntry)

            Dim oUserField_ObjType As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_ObjType.TableName = U_Table
            oUserField_ObjType.Name = "ObjType"
            oUserField_ObjType.Description = "Tipo NF"
            oUserField_ObjType.Type = BoFieldTypes.db_Alpha
            oUserField_ObjType.EditSize = 40
            oUserField_ObjType.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_ObjType)

        End Sub

        ''' <summary>
        ''' This only adds a field and never creates LORLEZA_CTE_FERROV. That table must already
        ''' exist from an earlier upgrade step, or the field cannot be attached.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_FERROV_2()

            Dim U_Table = "LORLEZA_CTE_FERROV"

            ' Forty-four characters holds one full access key for the CT-e of the rail leg where
            ' the cargo started.
            Dim oUserField_chCTeFerroO As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_chCTeFerroO.TableName = U_Table
            oUserField_chCTeFerroO.Name = "chCTeFerroOrigem"
            oUserField_chCTeFerroO.Description = "Chave CT-e ferrovia de origem"
            oUserField_chCTeFerroO.Type = BoFieldTypes.db_Alpha
            oUserField_chCTeFerroO.EditSize = 44
            oUserField_chCTeFerroO.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_chCTeFerroO)

        End Sub

        ''' <summary>
        ''' Like the rail method, this assumes LORLEZA_CTE_MULTIMODAL already exists, because no
        ''' table is created here.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_MULTIMODAL_2()
            ' Adds four insurance columns to the multimodal table: insurer name, insurer tax id,
            ' policy number and endorsement number.
            Dim U_Table = "LORLEZA_CTE_MULTIMODAL"

            Dim oUserField_xSeg As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_xSeg.TableName = U_Table
            oUserField_xSeg.Name = "xSeg"
            oUserField_xSeg.Description = "Nome da Seguradora"
            oUserField_xSeg.Type = BoFieldTypes.db_Alpha
            oUserField_xSeg.EditSize = 30
            oUserField_xSeg.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_xSeg)

            ' CNPJ is a fixed 14-digit number. It is stored as text so that leading zeros are
            ' kept, for example a CNPJ that starts with "0" keeps all 14 characters.
            Dim oUserField_CNPJ As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_CNPJ.TableName = U_Table
            oUserField_CNPJ.Name = "CNPJ"
            oUserField_CNPJ.Description = "CNPJ da seguradora"
            oUserField_CNPJ.Type = BoFieldTypes.db_Alpha
            oUserField_CNPJ.EditSize = 14
            oUserField_CNPJ.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_CNPJ)

            ' Policy and endorsement numbers are stored as 20-character text, so separators or
            ' letters in them are accepted as they are.
            Dim oUserField_nApol As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_nApol.TableName = U_Table
            oUserField_nApol.Name = "nApol"
            oUserField_nApol.Description = "Número da Apólice"
            oUserField_nApol.Type = BoFieldTypes.db_Alpha
            oUserField_nApol.EditSize = 20
            oUserField_nApol.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_nApol)

            Dim oUserField_nAver As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_nAver.TableName = U_Table
            oUserField_nAver.Name = "nAver"
            oUserField_nAver.Description = "Número da Averbação"
            oUserField_nAver.Type = BoFieldTypes.db_Alpha
            oUserField_nAver.EditSize = 20
            oUserField_nAver.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_nAver)

        End Sub

        ''' <summary>
        ''' Registers the port lookup query and attaches it to the port table's Code and Name
        ''' columns. These steps run in order: category, query text, query id, table id, then the
        ''' two bindings.
        ''' </summary>
        Private Sub Create_FormattedQueryPort()

            ' The category id is looked up first so that the query can be filed under it when
            ' GetIdUserQuery looks it up or registers it.
            Dim categorieId = GetQueriesCategoryIdAGLCTe()
            ' The SQL text comes from QueryController by key. The local name queryVeic is reused
            ' here for the port query text.
            Dim queryVeic = QueryController.GetQuery("VersionController.Update.R2")

            ' The query is found by its description within the category. Renaming the description
            ' string changes which saved query this matches.
            Dim v_IdQueryPort = GetIdUserQuery("Código para portos CT-e", categorieId, queryVeic)
            Dim v_IdTablePort = GetIdUserTable("LORLEZA_CTE_PORTOS")

            ' The same query id is bound twice, once to Code and once to Name. If one of these
            ' lines is dropped, that column loses the lookup while the other keeps it.
            BindFormattedQueryToForm(v_IdTablePort, "3", "Code", v_IdQueryPort, BoYesNoEnum.tNO)
            BindFormattedQueryToForm(v_IdTablePort, "3", "Name", v_IdQueryPort, BoYesNoEnum.tNO)

        End Sub

        ''' <summary>
        ''' Mirrors the port method for the vehicle register table, using a different query key and
        ''' description. The same order of steps applies.
        ''' </summary>
        Private Sub Create_FormattedQueryVehicles()
            Dim categorieId = GetQueriesCategoryIdAGLCTe()
            Dim queryVeic = QueryController.GetQuery("VersionController.Update.R")

            Dim v_IdQueryVeic = GetIdUserQuery("Código para veiculos CT-e", categorieId, queryVeic)
            Dim v_IdTableVeic = GetIdUserTable("LORLEZA_CTE_CAD_VEIC")

            ' As with ports, Code and Name share one query id and the same last argument of tNO.
            BindFormattedQueryToForm(v_IdTableVeic, "3", "Code", v_IdQueryVeic, BoYesNoEnum.tNO)
            BindFormattedQueryToForm(v_IdTableVeic, "3", "Name", v_IdQueryVeic, BoYesNoEnum.tNO)

        End Sub

        ''' <summary>
        ''' Creates the table for the destination-state ICMS sharing values and its columns. One row
        ''' is tied to its document by the DocEntry and ObjType pair at the end.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_ICMS_UFDEST()

            Dim U_Table = "LORLEZA_CTE_ICMS_UFDEST"

            ' Created as a no-object table before any field is added, the same order as for the
            ' container tables.
            UserTableController.AddUserTableMD(_Company, U_Table, "ICMS_UFDEST", BoUTBTableType.bott_NoObject)

            ' Monetary base amounts use the sum subtype, so they are rounded to the company's
            ' amount decimals, while the percentages below use the rate subtype.
            Dim oUserField_vBCUFFim As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_vBCUFFim.TableName = U_Table
            oUserField_vBCUFFim.Name = "vBCUFFim"
            oUserField_vBCUFFim.Description = "Vlr BC ICMS UF Dest"
            oUserField_vBCUFFim.Type = BoFieldTypes.db_Float
            oUserField_vBCUFFim.SubType = BoFldSubTypes.st_Sum
            oUserField_vBCUFFim.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_vBCUFFim)

            ' The percentage fields store plain rate numbers such as 18 for 18 percent. Nothing
            ' here converts them to fractions.
            Dim oUserField_pFCPUFFim As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_pFCPUFFim.TableName = U_Table
            oUserField_pFCPUFFim.Name = "pFCPUFFim"
            oUserField_pFCPUFFim.Description = "% ICMS FCP UF Dest"
            oUserField_pFCPUFFim.Type = BoFieldTypes.db_Float
            oUserField_pFCPUFFim.SubType = BoFldSubTypes.st_Rate
            oUserField_pFCPUFFim.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_pFCPUFFim)

            Dim oUserField_pICMSUFFim As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_pICMSUFFim.TableName = U_Table
            oUserField_pICMSUFFim.Name = "pICMSUFFim"
            oUserField_pICMSUFFim.Description = "Alíq Intern UF Dest"
            oUserField_pICMSUFFim.Type = BoFieldTypes.db_Float
            oUserField_pICMSUFFim.SubType = BoFldSubTypes.st_Rate
            oUserField_pICMSUFFim.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_pICMSUFFim)

            Dim oUserField_pICMSInter As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_pICMSInter.TableName = U_Table
            oUserField_pICMSInter.Name = "pICMSInter"
            oUserField_pICMSInter.Description = "Alíq interestadual UF's"
            oUserField_pICMSInter.Type = BoFieldTypes.db_Float
            oUserField_pICMSInter.SubType = BoFldSubTypes.st_Rate
            oUserField_pICMSInter.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_pICMSInter)

            ' The sharing percentage is a separate rate column, so the split between origin and
            ' destination states is kept next to the interstate and internal rates.
            Dim oUserField_pICMSInterPart As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_pICMSInterPart.TableName = U_Table
            oUserField_pICMSInterPart.Name = "pICMSInterPart"
            oUserField_pICMSInterPart.Description = "% Partilha UF's"
            oUserField_pICMSInterPart.Type = BoFieldTypes.db_Float
            oUserField_pICMSInterPart.SubType = BoFldSubTypes.st_Rate
            oUserField_pICMSInterPart.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_pICMSInterPart)

            ' The FCP value and the two state shares are stored as separate sums, one each for the
            ' destination and the origin state. None of them is computed here.
            Dim oUserField_vFCPUFFim As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_vFCPUFFim.TableName = U_Table
            oUserField_vFCPUFFim.Name = "vFCPUFFim"
            oUserField_vFCPUFFim.Description = "Vlr ICMS FCP UF Dest"
            oUserField_vFCPUFFim.Type = BoFieldTypes.db_Float
            oUserField_vFCPUFFim.SubType = BoFldSubTypes.st_Sum
            oUserField_vFCPUFFim.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_vFCPUFFim)

            Dim oUserField_vICMSUFFim As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_vICMSUFFim.TableName = U_Table
            oUserField_vICMSUFFim.Name = "vICMSUFFim"
            oUserField_vICMSUFFim.Description = "Vlr ICMS part UF Dest"
            oUserField_vICMSUFFim.Type = BoFieldTypes.db_Float
            oUserField_vICMSUFFim.SubType = BoFldSubTypes.st_Sum
            oUserField_vICMSUFFim.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_vICMSUFFim)

            Dim oUserField_vICMSUFIni As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_vICMSUFIni.TableName = U_Table
            oUserField_vICMSUFIni.Name = "vICMSUFIni"
            oUserField_vICMSUFIni.Description = "Vlr ICMS part UF Rem"
            oUserField_vICMSUFIni.Type = BoFieldTypes.db_Float
            oUserField_vICMSUFIni.SubType = BoFldSubTypes.st_Sum
            oUserField_vICMSUFIni.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_vICMSUFIni)

            ' DocEntry and ObjType are repeated here with the same sizes as in the container
            ' tables, so all three tables point to documents in one consistent way.
            Dim oUserField_DocEntry As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_DocEntry.TableName = U_Table
            oUserField_DocEntry.Name = "DocEntry"
            oUserField_DocEntry.Description = "Numerador NF"
            oUserField_DocEntry.Type = BoFieldTypes.db_Numeric
            oUserField_DocEntry.EditSize = 10
            oUserField_DocEntry.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_DocEntry)

            Dim oUserField_ObjType As UserFieldsMD = CType(_Company.GetBusinessObject(BoObjectTypes.oUserFields), UserFieldsMD)
            oUserField_ObjType.TableName = U_Table
            oUserField_ObjType.Name = "ObjType"
            oUserField_ObjType.Description = "Tipo NF"
            oUserField_ObjType.Type = BoFieldTypes.db_Alpha
            oUserField_ObjType.EditSize = 40
            oUserField_ObjType.Mandatory = BoYesNoEnum.tNO
            UserFieldsMDHelper.AddIfNotExists(oUserField_ObjType)

        End Sub

    End Class
End Namespace
