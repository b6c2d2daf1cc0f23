' Registers four SAP Business One user tables through the DI API and adds the columns each one
' needs to hold CT-e data: cargo insurance, hazardous products, transported new vehicles and cargo
' quantities. Each method follows the same steps: create the table with
' UserTableController.AddUserTableMD, then for each column get a fresh UserFieldsMD from the
' shared _Company, fill its properties and pass it to Helpers.UserFieldsMDHelper.AddIfNotExists.
' Every table ends with the same DocEntry (numeric, 10) and ObjType (alpha, 40) pair, so rows in
' all four tables carry the same pair of columns for tying them to a source document. Within a
' method, the table must be requested before its fields, because each field names its table
' through TableName.
Imports Norritec.Utils

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Builds the insurance table of six insurance columns plus the DocEntry/ObjType pair, and
        ''' relies on the class-level _Company to create every metadata object.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_SEG()
            ' This one variable feeds both the table creation and every field's TableName, so
            ' renaming the table here moves all its columns with it; a typo in a field's TableName
            ' line alone would attach that column to a different table.
            Dim tabela As String = "LORLEZA_CTE_SEG"

            ' The table is requested first because the fields below refer to it by name.
            ' bott_NoObject makes it a plain user table that is not bound to a user-defined
            ' object, so its rows are not managed through a document object.
            Call UserTableController.AddUserTableMD(_Company, tabela,
  "Informações de Seguro da Carga", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' RespSeg
            Dim oUserFieldsMD0 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            ' Each column gets its own UserFieldsMD from GetBusinessObject rather than reusing
            ' one, so properties set for one column cannot carry over into the next.
            oUserFieldsMD0.TableName = tabela
            oUserFieldsMD0.Name = "respSeg"
            oUserFieldsMD0.Description = "Responsável pelo seguro"
            oUserFieldsMD0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' An alpha field's EditSize is its maximum text length, so this column holds a
            ' single-character code.
            oUserFieldsMD0.EditSize = 1
            oUserFieldsMD0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            ' The helper receives the descriptor only after every property is set, since the
            ' properties in effect at that call are the ones the column is created with.
            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD0)

            ' xSeg
            Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD1.TableName = tabela
            oUserFieldsMD1.Name = "xSeg"
            oUserFieldsMD1.Description = "Nome da Seguradora"
            oUserFieldsMD1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Up to 30 characters are kept for the insurer's name.
            oUserFieldsMD1.EditSize = 30
            oUserFieldsMD1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

            ' nApol
            Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD2.TableName = tabela
            oUserFieldsMD2.Name = "nApol"
            oUserFieldsMD2.Description = "Número da Apólice"
            oUserFieldsMD2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The policy number is stored as 20-character text rather than a number, so leading
            ' zeros and letters are kept as entered.
            oUserFieldsMD2.EditSize = 20
            oUserFieldsMD2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

            ' nAver
            Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD3.TableName = tabela
            oUserFieldsMD3.Name = "nAver"
            oUserFieldsMD3.Description = "Número da Averbação"
            oUserFieldsMD3.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Same layout as the policy number: 20 characters of text, so formatting is not
            ' altered by numeric conversion.
            oUserFieldsMD3.EditSize = 20
            oUserFieldsMD3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

            ' vCarga
            Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD4.TableName = tabela
            oUserFieldsMD4.Name = "vCarga"
            oUserFieldsMD4.Description = "Vlr Carga p/ efeito averbação"
            ' Float with the st_Sum subtype makes this an amount column. No EditSize is set
            ' because the type and subtype fix its storage, unlike the alpha columns.
            oUserFieldsMD4.Type = SAPbobsCOM.BoFieldTypes.db_Float
            oUserFieldsMD4.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            oUserFieldsMD4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

            ' DocEntry
            Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD5.TableName = tabela
            oUserFieldsMD5.Name = "DocEntry"
            oUserFieldsMD5.Description = "Numerador NF"
            ' DocEntry is numeric with size 10, so only whole numbers fit; together with ObjType
            ' it tells which document a row belongs to.
            oUserFieldsMD5.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldsMD5.EditSize = 10
            oUserFieldsMD5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

            ' ObjType
            Dim oUserFieldsMD6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD6.TableName = tabela
            oUserFieldsMD6.Name = "ObjType"
            oUserFieldsMD6.Description = "Tipo NF"
            oUserFieldsMD6.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' ObjType is text of up to 40 characters, so an object type code is stored as a string
            ' rather than a number.
            oUserFieldsMD6.EditSize = 40
            oUserFieldsMD6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD6)
        End Sub

        ''' <summary>
        ''' Builds the hazardous-products table. The XML sample below lists the elements these
        ''' columns mirror, each held in text columns except the trailing DocEntry.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_PERI()
            Dim tabela As String = "LORLEZA_CTE_PERI"

            ' Same table type as the insurance table: a plain user table not tied to a
            ' user-defined object, created before any of its columns.
            Call UserTableController.AddUserTableMD(_Company, tabela,
  "Produtos perigos (ONU)", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            '    <peri>
            '    <id>1</id>
            '  	<nONU>1001</nONU>
            ' 	<xNomeAE>Teste Nome Apropriado 2</xNomeAE>
            '    <xClaRisco>9</xClaRisco>
            '    <grEmb>9999</grEmb>
            '    <qTotProd>999999999</qTotProd>
            '    <qVolTipo>9999</qVolTipo>
            '    <pontoFulgor>1190.02</pontoFulgor>
            ' </peri>
            ' </infLotacao>

            ' nONU
            Dim oUserFieldsMD0 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD0.TableName = tabela
            oUserFieldsMD0.Name = "nONU"
            oUserFieldsMD0.Description = "Número ONU/UN"
            oUserFieldsMD0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Four characters exactly fit the sample value 1001, so a UN number longer than four
            ' characters would not fit this column.
            oUserFieldsMD0.EditSize = 4
            oUserFieldsMD0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD0)

            ' xNomeAE
            Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD1.TableName = tabela
            oUserFieldsMD1.Name = "xNomeAE"
            oUserFieldsMD1.Description = "Nome apropriado p/embarque"
            oUserFieldsMD1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The shipping name gets the widest column in this file, 150 characters, to hold free
            ' descriptive text.
            oUserFieldsMD1.EditSize = 150
            oUserFieldsMD1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

            ' xClaRisco
            Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD2.TableName = tabela
            oUserFieldsMD2.Name = "xClaRisco"
            oUserFieldsMD2.Description = "Classe ou subclasse do Risco"
            oUserFieldsMD2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The risk class is text of up to 40 characters, so a sample value like 9 leaves room
            ' for a class with a subclass written out.
            oUserFieldsMD2.EditSize = 40
            oUserFieldsMD2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

            ' grEmb
            Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD3.TableName = tabela
            oUserFieldsMD3.Name = "grEmb"
            oUserFieldsMD3.Description = "Grupo de Embalagem"
            oUserFieldsMD3.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Six characters hold the packing group; the sample value 9999 uses four of them.
            oUserFieldsMD3.EditSize = 6
            oUserFieldsMD3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

            ' qTotProd
            Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD4.TableName = tabela
            oUserFieldsMD4.Name = "qTotProd"
            oUserFieldsMD4.Description = "Quantidade total por produto"
            ' The total quantity is kept as text, not Float, so no decimal rounding is applied;
            ' the sample 999999999 is 9 characters and fits within the 20 allowed.
            oUserFieldsMD4.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldsMD4.EditSize = 20
            oUserFieldsMD4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

            ' qVolTipo
            Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD5.TableName = tabela
            oUserFieldsMD5.Name = "qVolTipo"
            oUserFieldsMD5.Description = "Quantidade e Tipo de volumes"
            oUserFieldsMD5.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Sixty characters let quantity and volume type share one free-text value, as the
            ' description says.
            oUserFieldsMD5.EditSize = 60
            oUserFieldsMD5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

            ' pontoFulgor
            Dim oUserFieldsMD6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD6.TableName = tabela
            oUserFieldsMD6.Name = "pontoFulgor"
            oUserFieldsMD6.Description = "Ponto de Fulgor"
            ' The flash point is stored as text, so its number is kept exactly as typed rather
            ' than converted to a float.
            oUserFieldsMD6.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldsMD6.EditSize = 6
            oUserFieldsMD6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD6)

            ' DocEntry
            Dim oUserFieldsMD7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            ' The same DocEntry/ObjType pair as in the insurance table, with identical type and
            ' size, so both tables use matching columns for the document link.
            oUserFieldsMD7.TableName = tabela
            oUserFieldsMD7.Name = "DocEntry"
            oUserFieldsMD7.Description = "Numerador NF"
            oUserFieldsMD7.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldsMD7.EditSize = 10
            oUserFieldsMD7.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD7)

            ' ObjType
            Dim oUserFieldsMD8 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD8.TableName = tabela
            oUserFieldsMD8.Name = "ObjType"
            oUserFieldsMD8.Description = "Tipo NF"
            oUserFieldsMD8.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            oUserFieldsMD8.EditSize = 40
            oUserFieldsMD8.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD8)
        End Sub
        ''' <summary>
        ''' Builds the table of transported new vehicles: four identifying text columns, two amount
        ''' columns and the DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_VEICNOVOS()
            Dim tabela As String = "LORLEZA_CTE_VEICNOVOS"

            ' Created before its columns, as a plain table not bound to a user-defined object.
            Call UserTableController.AddUserTableMD(_Company, tabela,
  "Veículos transportados", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            '<infServVinc>
            '<infVeicNovos>
            '   	<chassi>FT879636AQWF</chassi>
            '<cCor>ABCD</cCor>
            '   	<xCor>Cor Teste</xCor>
            '<cMod>ABCDEF</cMod>
            '<vUnit>1390.02</vUnit>
            '   <vFrete>1198.01</vFrete>
            '</infVeicNovos>

            ' chassi
            Dim oUserFieldsMD0 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD0.TableName = tabela
            oUserFieldsMD0.Name = "chassi"
            oUserFieldsMD0.Description = "Chassi do veículo"
            oUserFieldsMD0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Seventeen characters for the chassis number; the sample FT879636AQWF is 12
            ' characters, so it fits with room to spare.
            oUserFieldsMD0.EditSize = 17
            oUserFieldsMD0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD0)

            ' cCor
            Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD1.TableName = tabela
            oUserFieldsMD1.Name = "cCor"
            oUserFieldsMD1.Description = "Cor do veículo"
            oUserFieldsMD1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Four characters for the colour code, which the sample ABCD fills exactly.
            oUserFieldsMD1.EditSize = 4
            oUserFieldsMD1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

            ' xCor
            Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD2.TableName = tabela
            oUserFieldsMD2.Name = "xCor"
            oUserFieldsMD2.Description = "Descrição da cor"
            oUserFieldsMD2.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' The colour description allows 40 characters, wider than the four-character code
            ' stored beside it.
            oUserFieldsMD2.EditSize = 40
            oUserFieldsMD2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

            ' cMod
            Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD3.TableName = tabela
            oUserFieldsMD3.Name = "cMod"
            oUserFieldsMD3.Description = "Código Marca Modelo"
            oUserFieldsMD3.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Six characters for the make/model code, which the sample ABCDEF fills exactly.
            oUserFieldsMD3.EditSize = 6
            oUserFieldsMD3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

            ' vUnit
            Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD4.TableName = tabela
            oUserFieldsMD4.Name = "vUnit"
            oUserFieldsMD4.Description = "Valor Unitário do Veículo"
            ' The unit value is an amount column (Float with st_Sum), so it follows the amount
            ' decimals rather than text formatting; the sample 1390.02 has two decimals.
            oUserFieldsMD4.Type = SAPbobsCOM.BoFieldTypes.db_Float
            oUserFieldsMD4.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            oUserFieldsMD4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)

            ' vFrete
            Dim oUserFieldsMD5 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD5.TableName = tabela
            oUserFieldsMD5.Name = "vFrete"
            oUserFieldsMD5.Description = "Frete Unitário"
            oUserFieldsMD5.Type = SAPbobsCOM.BoFieldTypes.db_Float
            ' The per-unit freight uses the same amount type as the unit value, so the two columns
            ' hold values of the same kind.
            oUserFieldsMD5.SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
            oUserFieldsMD5.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD5)

            ' DocEntry
            Dim oUserFieldsMD6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD6.TableName = tabela
            oUserFieldsMD6.Name = "DocEntry"
            oUserFieldsMD6.Description = "Numerador NF"
            oUserFieldsMD6.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            ' Same numeric, size-10 DocEntry as the other tables.
            oUserFieldsMD6.EditSize = 10
            oUserFieldsMD6.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD6)

            ' ObjType
            Dim oUserFieldsMD7 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD7.TableName = tabela
            oUserFieldsMD7.Name = "ObjType"
            oUserFieldsMD7.Description = "Tipo NF"
            oUserFieldsMD7.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Same 40-character ObjType as the other tables, completing the document-link pair for
            ' vehicles.
            oUserFieldsMD7.EditSize = 40
            oUserFieldsMD7.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD7)
        End Sub
        ''' <summary>
        ''' Builds the cargo-quantity table: unit code, measure type and quantity, followed by the
        ''' DocEntry/ObjType pair.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_INFQ()
            Dim tabela As String = "LORLEZA_CTE_INFQ"

            ' Created before its columns, as a plain table not bound to a user-defined object.
            Call UserTableController.AddUserTableMD(_Company, tabela,
  "Informações das qtdes da carga", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            '    <infQ>
            '    	<cUnid>99</cUnid>
            '<tpMed>Caixas 44</tpMed>
            '    <qCarga>1234.0000</qCarga>
            '</infQ>
            '</infCarga>

            ' cUnid
            Dim oUserFieldsMD0 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD0.TableName = tabela
            oUserFieldsMD0.Name = "cUnid"
            oUserFieldsMD0.Description = "Código da Unidade de Medida"
            oUserFieldsMD0.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Two characters for the unit code, which the sample 99 fills exactly.
            oUserFieldsMD0.EditSize = 2
            oUserFieldsMD0.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD0)

            ' tpMed
            Dim oUserFieldsMD1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD1.TableName = tabela
            oUserFieldsMD1.Name = "tpMed"
            oUserFieldsMD1.Description = "Tipo da Medida"
            oUserFieldsMD1.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Twenty characters for the measure type; the sample Caixas 44 uses 9 of them.
            oUserFieldsMD1.EditSize = 20
            oUserFieldsMD1.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD1)

            ' qCarga
            Dim oUserFieldsMD2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD2.TableName = tabela
            oUserFieldsMD2.Name = "qCarga"
            oUserFieldsMD2.Description = "Quantidade"
            oUserFieldsMD2.Type = SAPbobsCOM.BoFieldTypes.db_Float
            ' st_Quantity, not st_Sum, makes this a quantity column, so it follows the company's
            ' quantity decimals rather than the amount decimals; the sample 1234.0000 carries four
            ' decimal places.
            oUserFieldsMD2.SubType = SAPbobsCOM.BoFldSubTypes.st_Quantity
            oUserFieldsMD2.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD2)

            ' DocEntry
            Dim oUserFieldsMD3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD3.TableName = tabela
            oUserFieldsMD3.Name = "DocEntry"
            ' The label here reads Numerador rather than Numerador NF, but the type and size match
            ' the DocEntry column of the other three tables.
            oUserFieldsMD3.Description = "Numerador"
            oUserFieldsMD3.Type = SAPbobsCOM.BoFieldTypes.db_Numeric
            oUserFieldsMD3.EditSize = 10
            oUserFieldsMD3.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD3)

            ' ObjType
            Dim oUserFieldsMD4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
            oUserFieldsMD4.TableName = tabela
            oUserFieldsMD4.Name = "ObjType"
            oUserFieldsMD4.Description = "Tipo NF"
            oUserFieldsMD4.Type = SAPbobsCOM.BoFieldTypes.db_Alpha
            ' Same 40-character ObjType as the other tables, so all four tables share the same
            ' document-link columns.
            oUserFieldsMD4.EditSize = 40
            oUserFieldsMD4.Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

            Helpers.UserFieldsMDHelper.AddIfNotExists(oUserFieldsMD4)
        End Sub
    End Class
End Namespace
