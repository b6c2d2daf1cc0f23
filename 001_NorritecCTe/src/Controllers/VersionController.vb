' Brings the add-on's database schema up to date by running a fixed sequence of numbered steps and
' resuming where the last run stopped. Update reads the last completed step, then for each
' remaining step opens a fresh DI API connection with Reconnect, runs that step through DoStep,
' and saves the step number with UpdateVersion. It raises progress events as it goes and can ask
' for SAP to be restarted partway through. The query, formatted-search and user-table helpers
' create missing objects and return their ids. They use the _Company connection, so Reconnect must
' run before any of them.
Imports Norritec.CTe.DAO
Imports Norritec.CTe.Utils
Imports Norritec.CTe.Models
Imports Norritec.CTe.Utils.AddOn
Imports System.Security.Cryptography
Imports Norritec.CTe.Controllers
Imports B1.Forms.Adapters

Namespace Controllers

    Partial Public Class VersionController

        ''' <summary>
        ''' Highest step index handled by DoStep. Its cases run from 0 to 107, so a full run
        ''' executes 108 steps, and a saved step of 107 means nothing is left to do.
        ''' </summary>
        Private Const _StepsQty As Integer = 107

        ''' <summary>
        ''' UI application handed to the constructor; Reconnect uses it to borrow the current user's
        ''' login context.
        ''' </summary>
        Private _Application As SAPbouiCOM.Application
        ''' <summary>
        ''' DI API connection that Reconnect replaces before each step; the query and
        ''' formatted-search helpers read from it.
        ''' </summary>
        Private _Company As SAPbobsCOM.Company

        Public Event OnRestarting As OnRestartingEventHandler
        Public Event OnFinishUpdate As OnFinishUpdateEventHandler

        ''' <summary>
        ''' Number of progress messages sent in this run, kept no higher than _ProgressBarMaxValue
        ''' by DoStep.
        ''' </summary>
        Private _ProgressBarCurrentValue As Integer
        ''' <summary>
        ''' Total steps for the progress bar, set by Update before its loop; while both progress
        ''' fields are zero, DoStep sends no message.
        ''' </summary>
        Private _ProgressBarMaxValue As Decimal

        ''' <summary>
        ''' Only stores the application; _Company stays Nothing until the first Reconnect.
        ''' </summary>
        Public Sub New(ByRef app As SAPbouiCOM.Application)
            _Application = app
        End Sub

        ''' <summary>
        ''' Returns the step number stored in the version table, or -1 when no row is found or
        ''' anything fails, so a fresh install starts at step 0.
        ''' </summary>
        Private Function GetLastSavedStep() As Integer

            Try
                Dim aCompanySBO As SAPbobsCOM.Company = ApplicationAdapter.GetCompany

                Dim oRecordSet As SAPbobsCOM.Recordset
                oRecordSet = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

                ' Runs on the company from ApplicationAdapter, not on _Company, so it works before
                ' Reconnect has been called.
                Dim query As String = QueryController.GetQuery("VersionController.GetLastSavedStep.R")
                oRecordSet.DoQuery(query)

                ' No row yet, so the result is the same as "no step completed".
                If oRecordSet.EoF Then
                    Return -1
                End If


                ' The first column of the first row holds the saved step number.
                Return CInt(oRecordSet.Fields.Item(0).Value)

            Catch
                ' Every failure is swallowed here, so callers cannot tell a broken query from an
                ' empty table.
                Return -1
            End Try

        End Function

        ''' <summary>
        ''' Runs every step from the saved one up to _StepsQty, recording each after it finishes, so
        ''' a restart or exception resumes near where it stopped.
        ''' </summary>
        Public Sub Update()

            Try
                '-----------------------------------------------------------------------------------------
                Dim LastStep As Integer = GetLastSavedStep()
                ' User tables are named with a leading "@"; UpdateVersion reads this table without
                ' the prefix.
                Dim aTableName As String = "@LORLEZA_CTE_VS"

                ' Without the version table no step could be recorded, so its fields are created
                ' first and the user is told to restart SAP.
                If Not UserTableController.TableExistsByRS(aTableName) Then
                    Reconnect()

                    Create_Fields_LORLEZA_CTE_VS()
                    SubMain.CloseSAP($"O SAP deverá ser reiniciado para continuação da criação de campos do {My.Resources.Resources.AddonName}.")

                End If

                ' Example: saved step 50 gives NextStep 51, and -1 (nothing saved) gives 0.
                Dim NextStep As Integer = LastStep + 1

                ' A saved value of 107 or more means every step has been done.
                If NextStep > _StepsQty Then
                    Exit Sub
                End If

                ' Example: NextStep 51 gives 107 - 50 = 57, and NextStep 0 gives 108.
                _ProgressBarMaxValue = _StepsQty - (NextStep - 1)

                Dim StepsCounter As Integer = 0

                ' Walks all step indexes and skips those already done, instead of starting the
                ' loop at NextStep.
                For g As Integer = 0 To _StepsQty Step 1
                    ' Skips while g < NextStep - 1, so the loop starts at g = LastStep. Example:
                    ' saved step 50 runs steps 50 to 107, and the saved step is executed again.
                    If g + 1 < NextStep Then
                        Continue For
                    End If

                    ' Each step gets a new DI API connection; Reconnect throws if the connection
                    ' fails, which ends the run through the Catch below.
                    Reconnect()
                    DoStep(g)
                    ' Saved only after the step succeeds, so a failing step is retried on the next
                    ' run.
                    UpdateVersion(g)

                    StepsCounter += 1

                    ' After 80 steps in one run, SAP is closed with the number of steps left.
                    ' Example: starting at 0, this fires at g = 79 and reports 107 - 79 = 28.
                    If StepsCounter = 80 Then
                        SubMain.CloseSAP($"O SAP deverá ser reiniciado para continuação da criação de campos do {My.Resources.Resources.AddonName}. Campos restantes: {_StepsQty - g}")
                    End If

                Next

                ' Writes the final step again and refreshes the version and date even when the
                ' loop saved nothing new.
                UpdateVersion(_StepsQty)

                ' Closes the progress bar, then tells listeners about the restart and the finished
                ' update, and then closes SAP.
                RaiseEvent OnCloseProgressBar()
                RaiseEvent OnRestarting(Nothing)
                RaiseEvent OnFinishUpdate()
                SubMain.CloseSAP(Nothing)


                '-----------------------------------------------------------------------------------------
            Catch ex As System.Exception

                ' Because the Finally block raises OnCloseProgressBar again, handlers receive it
                ' twice on failure and must tolerate repeated calls.
                RaiseEvent OnCloseProgressBar()
                ' Only the message text of the original exception is carried into the new one,
                ' with a note that restarting SAP lets the process finish.
                Dim msg As String = $"Existem muitos campos a serem criados e a DI API do SAP poderá gerar exceções que serão sanadas reiniciando o SAP. Reinicie o SAP para finalizar o processo. Exceção gerada: {ex.Message}"
                Dim Exception As New System.Exception(msg)
                Throw Exception

            Finally
                ' Runs after both success and failure, so the progress bar is always asked to
                ' close.
                RaiseEvent OnCloseProgressBar()
            End Try
        End Sub
        ''' <summary>
        ''' Keeps one row, Code and Name "1", holding the assembly version, the update time and the
        ''' last completed step.
        ''' </summary>
        Private Sub UpdateVersion(Optional LastStepNumber As Integer = 0)

            Try
                ' Version of the running add-on assembly, stored so the database shows which build
                ' last upgraded it.
                Dim vs As String = My.Application.Info.Version.ToString
                Dim aUserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_VS", Nothing)
                ' True when the single row already exists; this picks Update or Add below.
                Dim userTableVersion As Boolean = aUserTable.GetByKey("1")

                UserTableController.SetValueField("Versao", vs, aUserTable)
                UserTableController.SetValueField("DataUP", Now, aUserTable)
                ' Step number that GetLastSavedStep reads back on the next run.
                UserTableController.SetValueField("NumUltimoPasso", LastStepNumber, aUserTable)

                ' The DI API returns 0 on success; any other value is turned into an exception
                ' carrying the company's last error text.
                If userTableVersion Then
                    If aUserTable.Update <> 0 Then _
                        Throw New System.Exception(ApplicationAdapter.GetCompany.GetLastErrorDescription)
                Else
                    ' The first save creates the row under the fixed key "1" that GetByKey looks
                    ' for.
                    aUserTable.Code = "1"
                    aUserTable.Name = "1"

                    If aUserTable.Add <> 0 Then _
                        Throw New System.Exception(ApplicationAdapter.GetCompany.GetLastErrorDescription)
                End If
            Catch ex As Exception
                ' An exception with exactly this message means the version table is not there yet;
                ' recording is skipped so the step still counts as run, and any other error is
                ' rethrown.
                If ex.Message = "Tabela de usuario LORLEZA_CTE_VS não encontrada." Then Exit Sub
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Reports progress, then runs the schema change for one step number. Step numbers are
        ''' fixed because the saved number decides where the next run resumes.
        ''' </summary>
        Private Sub DoStep(StepNumber As Integer)

            ' Both fields are zero only before Update sets the maximum, so progress messages are
            ' sent only during an update run.
            If _ProgressBarCurrentValue <> 0 OrElse _ProgressBarMaxValue <> 0 Then
                Dim ProgressBarMsg As String
                _ProgressBarCurrentValue += 1
                ' Clamped so the message never shows more than the total. Example: a resume from
                ' step 50 runs 58 steps against a total of 57, and the last two calls both show 57
                ' of 57.
                If _ProgressBarCurrentValue > _ProgressBarMaxValue Then _ProgressBarCurrentValue = _ProgressBarMaxValue
                ProgressBarMsg = $"Atualizando o {My.Resources.Resources.AddonName}. Etapa {_ProgressBarCurrentValue} de {_ProgressBarMaxValue}. Por favor, aguarde..."
                RaiseEvent OnSetProgressBarMsg(ProgressBarMsg, _ProgressBarCurrentValue, _ProgressBarMaxValue)
            End If

            ' Numbers that match no case do nothing; new steps go at the end, with _StepsQty
            ' raised to match.
            Select Case StepNumber
                Case 0
                    Create_Fields_OBPL()

                Case 1
                    Create_Fields_OCRY()

                Case 2
                    Create_Fields_LORLEZA_CTE_CONFIG()

                Case 3
                    ' Also run by Update when the version table is missing, before any step is
                    ' recorded.
                    Create_Fields_LORLEZA_CTE_VS()

                Case 4
                    Create_Fields_LORLEZA_CTE_IDE()

                Case 5
                    Create_Fields_LORLEZA_CTE_TOMA4()

                Case 6
                    Create_Fields_LORLEZA_CTE_ENDERTOMA()

                Case 7
                    Create_Fields_LORLEZA_CTE_COMPL()

                Case 8
                    Create_Fields_LORLEZA_CTE_PREVENT()

                Case 9
                    Create_Fields_LORLEZA_CTE_PASS()

                Case 10
                    Create_Fields_LORLEZA_CTE_OBSCONT()

                Case 11
                    Create_Fields_LORLEZA_CTE_OBSFISCO()

                Case 12
                    Create_Fields_LORLEZA_CTE_REM()

                Case 13
                    Create_Fields_LORLEZA_CTE_LOCCOLETA()

                Case 14
                    Create_Fields_LORLEZA_CTE_EXPED()

                Case 15
                    Create_Fields_LORLEZA_CTE_RECEB()

                Case 16
                    Create_Fields_LORLEZA_CTE_DEST()

                Case 17
                    Create_Fields_LORLEZA_CTE_LOCENT()

                Case 18
                    Create_Fields_LORLEZA_CTE_COMP()

                Case 19
                    CreateLORLEZA_IBPT()

                Case 20
                    Create_Fields_LORLEZA_CTE_ICMS()

                Case 21
                    Create_Fields_LORLEZA_CTE_INFNFE()

                Case 22
                    Create_Fields_LORLEZA_CTE_INFNF()

                Case 23
                    Create_Fields_LORLEZA_CTE_INFOUTROS()

                Case 24
                    Create_Fields_LORLEZA_CTE_INFUNIDTRAN()

                Case 25
                    Create_Fields_LORLEZA_CTE_LACUNIDTRAN()

                Case 26
                    Create_Fields_LORLEZA_CTE_INFUNIDCARG()

                Case 27
                    Create_Fields_LORLEZA_CTE_EMIDOCANT()

                Case 28
                    Create_Fields_LORLEZA_CTE_IDDOCANTPAP()

                Case 29
                    Create_Fields_LORLEZA_CTE_IDDOCANTELE()

                Case 30
                    Create_Fields_LORLEZA_CTE_SEG()

                Case 31
                    Create_Fields_LORLEZA_CTE_PERI()

                Case 32
                    Create_Fields_LORLEZA_CTE_VEICNOVOS()

                Case 33
                    Create_Fields_LORLEZA_CTE_INFQ()

                Case 34
                    Create_Fields_LORLEZA_CTE_UN_DE_PARA()

                Case 35
                    Create_Fields_LORLEZA_CTE_INFCTESUB()

                Case 36
                    Create_Fields_LORLEZA_CTE_AUTXML()

                Case 37
                    Create_Fields_LORLEZA_CTE_AEREO()

                Case 38
                    Create_Fields_LORLEZA_CTE_INFMANU()

                Case 39
                    Create_Fields_LORLEZA_CTE_CARGAESP()

                Case 40
                    Create_Fields_LORLEZA_CTE_RODO()

                Case 41
                    Create_Fields_LORLEZA_CTE_OCC()

                Case 42
                    Create_Fields_LORLEZA_CTE_VALEPED()

                Case 43
                    Create_Fields_LORLEZA_CTE_CAD_VEIC()

                Case 44
                    Create_Fields_LORLEZA_CTE_VEIC()

                Case 45
                    Create_Fields_LORLEZA_CTE_LACRODO()

                Case 46
                    Create_Fields_LORLEZA_CTE_MOTO()

                Case 47
                    Create_Fields_LORLEZA_CTE_AQUAV()

                Case 48
                    Create_Fields_LORLEZA_CTE_PORTOS()

                Case 49
                    Create_Fields_LORLEZA_CTE_BALSA()

                Case 50
                    Create_Fields_LORLEZA_CTE_FERROV()

                Case 51
                    Create_Fields_LORLEZA_CTE_FERROENV()

                Case 52
                    Create_Fields_LORLEZA_CTE_DETVAG()

                Case 53
                    Create_Fields_LORLEZA_CTE_DUTO()

                Case 54
                    Create_Fields_LORLEZA_CTE_MULTIMODAL()

                Case 55
                    Create_Fields_LORLEZA_CTE_RETEVECTE()

                Case 56
                    Create_Fields_LORLEZA_CTE_INFCANC()

                Case 57
                    Create_Fields_LORLEZA_CTE_EVCCECTE()

                Case 58
                    Create_Fields_LORLEZA_CTE_INFCORRECAO()

                Case 59
                    Create_Fields_OADM()

                Case 60
                    Create_Fields_OINV()

                Case 61
                    Create_Fields_OCPR()

                Case 62
                    Create_Fields_LORLEZA_CTE_RETEVECTE_2()

                Case 63
                    Create_Fields_LORLEZA_CTE_CONFIG_2()

                Case 64
                    Create_Fields_LORLEZA_CTE_IDE_2()

                Case 65
                    Change_Fields_LORLEZA_CTE_PREVENT()

                Case 66
                    Change_Fields_LORLEZA_CTE_IDDOCANTPAP()

                Case 67
                    Create_Fields_LORLEZA_CTE_PERIAEREO()

                Case 68
                    Create_Fields_LORLEZA_CTE_AQ_DETCONT()

                Case 69
                    Create_Fields_LORLEZA_CTE_AQ_LACRE()

                Case 70
                    Create_Fields_LORLEZA_CTE_AQ_INFNF()

                Case 71
                    Create_Fields_LORLEZA_CTE_AQ_INFNFE()

                Case 72
                    Create_Fields_LORLEZA_CTE_FERROV_2()

                Case 73
                    Create_Fields_LORLEZA_CTE_MULTIMODAL_2()

                Case 74
                    Create_FormattedQueryVehicles()

                Case 75
                    Create_FormattedQueryPort()

                Case 76
                    Create_Fields_LORLEZA_CTE_ICMS_UFDEST()

                Case 77
                    CreateUT_LORLEZA_CTE_VS_2()

                Case 78
                    CreateUTB_LORLEZA_CD()

                Case 79
                    CreateUTB_LORLEZA_CD1()

                Case 80
                    UpdatePassBDByFiscal()

                Case 81
                    CreateUT_LORLEZA_CTE_VS_3()

                Case 82
                    Create_LORLEZA_FRM_CACHE()

                Case 83
                    Change_Field_LORLEZA_CTE_PREVENT()

                Case 84
                    Create_Fields_LORLEZA_CTE_CONFIG_3()
                Case 85
                    AddUTB_LORLEZA_PROXY()

                Case 86
                    Create_Fields_LORLEZA_CTE_CONFIG_4()
                Case 87
                    Create_Fields_LORLEZA_CTE_Imp_Federal()
                Case 88
                    Create_Fields_LORLEZA_CTE_RODO_OS()
                Case 89
                    Create_Fields_LORLEZA_CTE_INF_OS()
                Case 90
                    Create_Fields_LORLEZA_CTE_PERCUR()
                Case 91
                    Create_Fields_LORLEZA_CTE_CONFIG_5()
                Case 92
                    Create_Fields_LORLEZA_CTE_CONFIG_6()
                Case 93
                    Create_Fields_LORLEZA_CTE_CONFIG_7()
                Case 94
                    Create_Fields_LORLEZA_CTE_CONFIG_8()
                Case 95
                    Create_Fields_LORLEZA_CTE_INFNFE_2()
                Case 96
                    Create_Fields_LORLEZA_CTE_IDE_3()
                Case 97
                    Create_Fields_LORLEZA_CTE_INFNF_2()
                Case 98
                    Create_Fields_LORLEZA_CTE_INFGTVE()
                Case 99
                    Create_Fields_LORLEZA_CTE_CONFIG_9()
                Case 100
                    Create_Fields_LORLEZA_CTE_INFNFF()
                Case 101
                    Create_Fields_LORLEZA_CTE_INFINSUC()
                Case 102
                    Create_Fields_LORLEZA_CTE_INSUCNFE()
                Case 103
                    Create_Fields_LORLEZA_CTE_CONFIG_10()
                Case 104
                    Create_Fields_LORLEZA_CTE_INFNFE_3()
                Case 105
                    Create_Fields_LORLEZA_CTE_INFNF_3()
                Case 106
                    Create_Fields_LORLEZA_CTE_INFCTESUB_2()
                Case 107
                    Create_Fields_LORLEZA_CTE_CONFIG_11()
            End Select

        End Sub

        ''' <summary>
        ''' Drops the current DI API connection and opens a new one that shares the UI client's
        ''' login, so no user name or password is needed.
        ''' </summary>
        Private Sub Reconnect()
            If _Company IsNot Nothing Then
                ' Disconnects before dropping the reference so the old session is closed
                ' explicitly.
                If _Company.Connected Then _Company.Disconnect()

                _Company = Nothing

                'Release COM objects
                GC.Collect()
                ' A collection followed by a wait for finalizers lets the runtime release COM
                ' objects still held through the old connection before a new one is created.
                GC.WaitForPendingFinalizers()
            End If

            ' A fresh CompanyClass is built each time; the old object is never reused.
            _Company = New SAPbobsCOM.CompanyClass

            'Do Reconnect
            Dim contextCookie As String
            Dim connectionContext As String

            contextCookie = _Company.GetContextCookie
            ' The UI application turns the cookie into a context for the logged-in session, which
            ' SetSboLoginContext hands to the new connection.
            connectionContext = _Application.Company.GetConnectionContext(contextCookie)

            _Company.SetSboLoginContext(connectionContext)

            _Company.Connect()

            ' Connect's return code is not checked; the Connected flag decides, and the DI API's
            ' last error becomes the exception text.
            If Not _Company.Connected Then _
                Throw New System.Exception(_Company.GetLastErrorDescription)


        End Sub
#Region "Funções Auxilires - Query"

        ''' <summary>
        ''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example a'b
        ''' becomes a''b; Nothing passes through unchanged.
        ''' </summary>
        Private Shared Function EscapeSqlValue(value As String) As String
            If value Is Nothing Then Return Nothing
            Return value.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Returns the id of the add-on's query category and creates the category first when the
        ''' lookup finds none.
        ''' </summary>
        Private Function GetQueriesCategoryIdAGLCTe() As Integer

            ' Uses the connection opened by Reconnect, so it must not run before Reconnect.
            Dim aCompanySBO As SAPbobsCOM.Company = _Company

            Dim sql As String = QueryController.GetQuery("VersionController.GetQueriesCategoryIdAGLCTe.R")
            Dim oRS As SAPbobsCOM.Recordset = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRS.DoQuery(sql)

            If oRS.EoF Then
                Dim oQueriesCategoria As SAPbobsCOM.QueryCategories = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oQueryCategories)
                oQueriesCategoria.Name = "LORLEZA CT-e"
                ' One "Y" per permission slot, granting every permission on the new category.
                oQueriesCategoria.Permissions = "YYYYYYYYYYYYYYY" ' Concedendo todas as permissões
                If oQueriesCategoria.Add <> 0 Then Throw New System.Exception(aCompanySBO.GetLastErrorDescription)
                ' Adding does not return the generated id, so the lookup is run again to read it.
                Return GetQueriesCategoryIdAGLCTe() 'RECHAMA-SE A PROCEDURE PARA OBTERMOS O ID UTILIZADO
            Else
                ' The first column of the lookup holds the id, converted implicitly to the Integer
                ' result.
                Return oRS.Fields.Item(0).Value
            End If
        End Function

        ''' <summary>
        ''' Returns the id of the user query with this description in the category, adding the query
        ''' with the given text when none exists. An existing query keeps its current text.
        ''' </summary>
        Private Function GetIdUserQuery(QueryDescription As String, QCategory As Integer, Query As String) As Integer

            Dim aCompanySBO As SAPbobsCOM.Company = _Company

            ' Only the description is escaped into the lookup SQL; the query text goes straight
            ' into the DI object, so it needs no escaping.
            Dim sql As String = String.Format(QueryController.GetQuery("VersionController.GetIdUserQuery.R"), EscapeSqlValue(QueryDescription), QCategory)
            Dim oRS As SAPbobsCOM.Recordset = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRS.DoQuery(sql)

            If oRS.EoF Then
                Dim oUserQuery As SAPbobsCOM.UserQueries = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserQueries)
                oUserQuery.Query = Query
                oUserQuery.QueryDescription = QueryDescription
                oUserQuery.QueryCategory = QCategory
                If oUserQuery.Add <> 0 Then Throw New System.Exception(aCompanySBO.GetLastErrorDescription)
                ' Runs the lookup again after Add to get the id the database assigned.
                Return GetIdUserQuery(QueryDescription, QCategory, Query) 'RECHAMA-SE A PROCEDURE PARA OBTERMOS O ID UTILIZADO
            Else
                Return oRS.Fields.Item(0).Value
            End If
        End Function


        ''' <summary>
        ''' Makes sure a formatted search on the form item or column runs the given user query,
        ''' adding it when missing and changing it only when its current action is not a query.
        ''' </summary>
        Private Sub BindFormattedQueryToForm(FormID As String, ItemID As String, ColumnID As String, QueryID As Integer, Optional ByField As SAPbobsCOM.BoYesNoEnum = SAPbobsCOM.BoYesNoEnum.tNO)

            Dim aCompanySBO As SAPbobsCOM.Company = _Company

            ' An empty or Nothing ColumnID becomes "-1" in the lookup and in the stored object
            ' alike, so later calls find the same record.
            Dim sql As String = String.Format(QueryController.GetQuery("VersionController.BundFormattedQueryToForm.R"), EscapeSqlValue(FormID), EscapeSqlValue(ItemID), IIf(String.IsNullOrEmpty(ColumnID), "-1", EscapeSqlValue(ColumnID)))
            Dim oRS As SAPbobsCOM.Recordset = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRS.DoQuery(sql)

            ' No search is bound to this form, item and column yet, so a new one is added with
            ' auto-refresh turned off.
            If oRS.EoF Then
                Dim oFormattedSearch As SAPbobsCOM.FormattedSearches = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oFormattedSearches)
                oFormattedSearch.FormID = FormID
                oFormattedSearch.ItemID = ItemID
                oFormattedSearch.ColumnID = IIf(String.IsNullOrEmpty(ColumnID), "-1", ColumnID)
                oFormattedSearch.Action = SAPbobsCOM.BoFormattedSearchActionEnum.bofsaQuery
                oFormattedSearch.QueryID = QueryID
                oFormattedSearch.Refresh = SAPbobsCOM.BoYesNoEnum.tNO
                oFormattedSearch.ForceRefresh = SAPbobsCOM.BoYesNoEnum.tNO
                oFormattedSearch.ByField = ByField

                If oFormattedSearch.Add <> 0 Then Throw New System.Exception(aCompanySBO.GetLastErrorDescription)

            Else
                Dim oFormattedSearch As SAPbobsCOM.FormattedSearches = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oFormattedSearches)
                If oFormattedSearch.GetByKey(oRS.Fields.Item(0).Value) Then
                    ' An existing search that already runs a query is left as it is, including its
                    ' QueryID, even when a different QueryID is passed.
                    If oFormattedSearch.Action <> SAPbobsCOM.BoFormattedSearchActionEnum.bofsaQuery Then

                        oFormattedSearch.FormID = FormID
                        oFormattedSearch.ItemID = ItemID
                        oFormattedSearch.ColumnID = IIf(String.IsNullOrEmpty(ColumnID), "-1", ColumnID)
                        oFormattedSearch.Action = SAPbobsCOM.BoFormattedSearchActionEnum.bofsaQuery
                        oFormattedSearch.QueryID = QueryID
                        oFormattedSearch.Refresh = SAPbobsCOM.BoYesNoEnum.tNO
                        oFormattedSearch.ForceRefresh = SAPbobsCOM.BoYesNoEnum.tNO

                        oFormattedSearch.ByField = ByField

                        If oFormattedSearch.Update <> 0 Then Throw New System.Exception(aCompanySBO.GetLastErrorDescription)

                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Builds an id string from the table's numeric id as "11" plus that number padded to three
        ''' digits, or returns an empty string when the table is not found.
        ''' </summary>
        Private Function GetIdUserTable(TableName As String) As String
            Dim aCompanySBO As SAPbobsCOM.Company = _Company
            Dim sql As String = String.Format(QueryController.GetQuery("VersionController.GetIdUserTable.R"), EscapeSqlValue(TableName))
            Dim oRS As SAPbobsCOM.Recordset = aCompanySBO.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            oRS.DoQuery(sql)
            If Not oRS.EoF Then
                ' Example: id 7 gives "11007"; PadLeft never cuts, so id 1234 gives "111234".
                Return String.Concat("11", oRS.Fields.Item(0).Value.ToString.PadLeft(3, "0"c))
            Else
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' True while the saved step is below _StepsQty, meaning Update still has steps to run.
        ''' </summary>
        Public Function HaveToUpdate() As Boolean

            ' The Try is only a guard, since GetLastSavedStep already returns -1 on failure, so
            ' the 0 start value is always replaced.
            Dim LastStep As Integer = 0

            Try
                LastStep = GetLastSavedStep()

            Catch
            End Try

            ' Example: -1 (no row or an error) gives True, 106 gives True, and 107 gives False.
            Return (LastStep < _StepsQty)

        End Function

#End Region

    End Class

End Namespace
