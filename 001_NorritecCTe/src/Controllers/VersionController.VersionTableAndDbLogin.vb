' Sets up the user table LORLEZA_CTE_VS and its fields in the SAP Business One company database
' using DI API metadata objects, and runs one stored update query. Create_Fields_LORLEZA_CTE_VS
' registers the table and five fields. CreateUT_LORLEZA_CTE_VS_2 and _3 each add one field to that
' same table, so they must run after it. Every field is passed to
' UserFieldsMDHelper.AddIfNotExists, and the table methods share the partial class's _Company
' connection. UpdatePassBDByFiscal gets its company from ApplicationAdapter instead and ignores
' any failure.
Imports B1.Forms
Imports B1Tax.Utils.Abstractions
Imports B1Tax.Utils.Statics
Imports Norritec
Imports Norritec.Cte.Models
Imports Norritec.CTe.Classes
Imports Norritec.CTe.Controllers.PUM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Jobs
Imports TaxPlus.CTe

Namespace Controllers
    Partial Public Class VersionController

        ''' <summary>
        ''' Creates the LORLEZA_CTE_VS table without a linked object, then adds its version, date,
        ''' activation, UTRL and last-step fields.
        ''' </summary>
        Private Sub Create_Fields_LORLEZA_CTE_VS()

            Dim Tabela As String
            Tabela = "LORLEZA_CTE_VS"

            ' Every field below refers to the table by the same Tabela string, so a change to the
            ' name here must be made in all the field methods.
            UserTableController.AddUserTableMD(_Company, Tabela, "Versões - CT-e", SAPbobsCOM.BoUTBTableType.bott_NoObject)

            ' Each field gets its own new UserFieldsMD object from _Company; none is reused for
            ' the next field.
            Dim oCampo1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo1
                .TableName = Tabela                                 'Tabela
                .Name = "Versao"                                'Nome
                .Description = "Versão"             'Descrição
                .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
                .Size = 254
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo1)

            Dim oCampo2 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo2
                .TableName = Tabela                                 'Tabela
                .Name = "DataUP"                                'Nome
                .Description = "Data atualização"             'Descrição
                ' Date and memo fields set no Size, unlike the alpha fields, which are fixed at
                ' 254 characters.
                .Type = SAPbobsCOM.BoFieldTypes.db_Date
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo2)

            Dim oCampo3 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo3
                .TableName = Tabela                                 'Tabela
                .Name = "Ativacao"                                'Nome
                .Description = "Ativação"             'Descrição
                ' A memo type is used so that activation text is not held to the 254-character
                ' alpha limit used elsewhere in this table.
                .Type = SAPbobsCOM.BoFieldTypes.db_Memo
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo3)

            Dim oCampo4 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo4
                .TableName = Tabela                                 'Tabela
                .Name = "UTRL"                                'Nome
                .Description = "UTRL"             'Descrição
                .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
                .Size = 254
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo4)

            Dim oCampo6 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo6
                .TableName = Tabela                                 'Tabela
                .Name = "NumUltimoPasso"                                'Nome
                .Description = "Número do último passo"             'Descrição
                ' A numeric field holds the number of the last step, so it can be compared and
                ' incremented as a number instead of being parsed from text.
                .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo6)

        End Sub

        ''' <summary>
        ''' Adds only the field, not the table, so Create_Fields_LORLEZA_CTE_VS must run first to create
        ''' LORLEZA_CTE_VS.
        ''' </summary>
        Private Sub CreateUT_LORLEZA_CTE_VS_2()

            Dim Tabela As String
            Tabela = "LORLEZA_CTE_VS"

            Dim oCampo1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo1
                .TableName = Tabela                                 'Tabela
                .Name = "PassBD"                                'Nome
                .Description = "PassBD"             'Descrição
                .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
                .Size = 254
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo1)

        End Sub

        ''' <summary>
        ''' Same ordering rule: the LORLEZA_CTE_VS table must already exist, since this method does not
        ''' create it.
        ''' </summary>
        Private Sub CreateUT_LORLEZA_CTE_VS_3()

            Dim Tabela As String
            Tabela = "LORLEZA_CTE_VS"

            Dim oCampo1 As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

            With oCampo1
                .TableName = Tabela                                 'Tabela
                .Name = "UserBD"                                'Nome
                .Description = "UserBD"             'Descrição
                .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
                .Size = 254
                ' This is the only mandatory field in the table, so DefaultValue below supplies
                ' its value for rows that do not set it.
                .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
                ' "sa" is used when the connection cannot report its user; for example, if
                ' DbUserName throws, the default stays "sa", otherwise it becomes the company's
                ' database user name.
                Dim UserBD As String = "sa"
                Try
                    UserBD = _Company.DbUserName
                Catch
                    ' Nothing
                End Try
                .DefaultValue = UserBD
            End With

            UserFieldsMDHelper.AddIfNotExists(oCampo1)

        End Sub

        Private Sub UpdatePassBDByFiscal()

            ' Declared outside the Try so the Finally block can reach it; it stays Nothing if an
            ' error occurs before the recordset is created.
            Dim rs As SAPbobsCOM.Recordset = Nothing

            Try

                ' The SQL text is not written here; it is looked up in QueryController by this
                ' key.
                Dim query As String = QueryController.GetQuery("VersionController.UpdatePassBDByFiscal.U")

                ' This uses the application's current company from ApplicationAdapter, not the
                ' _Company field used by the table methods.
                Dim comp As SAPbobsCOM.Company = Adapters.ApplicationAdapter.GetCompany
                rs = comp.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

                ' The update is run only for its effect on the database; the recordset is never
                ' read, and any error it raises is swallowed by the Catch.
                rs.DoQuery(query)

            Catch
                ' Nothing
            Finally
                ' Releasing in Finally frees the COM recordset whether the query succeeds or
                ' fails.
                Helpers.ComObjectHelper.Release(rs)
            End Try


        End Sub

    End Class
End Namespace
