' Detects which Crystal Reports runtime versions are installed in the Windows assembly folder and
' points the add-on's own executable config at one of them. GetCRVersions collects version strings
' from the folder names of two Crystal DLLs, and GetIdealVersionForCrystalReports picks one from
' that list. When the stored version differs, SetCrystalVersionCurrentVersion rewrites the
' appSettings entry and the binding redirect in the .exe.config, then requests shutdown so the new
' redirect is read on the next start. GetUsableCRVersion instead proves a version works by loading
' it and exporting a test report.
Namespace Controllers
    Public Class CReportsController
        Public Const CrystalIdealVersion As String = "13.0.3500.0"

        ''' <summary>
        ''' Compares the version recorded in CrystalReportCurrentVersion with either VersionToForce
        ''' or the detected ideal version, and edits the config and sets SBOShutDown to True only
        ''' when they differ. With VersionToForce given, no message is shown and the add-on is not
        ''' closed here, so the restart is left to the caller. Any exception is shown in a message
        ''' box and the add-on carries on with the config unchanged.
        ''' </summary>
        Public Shared Sub SetCrystalVersionCurrentVersion(ByRef SBOApplication As SAPbouiCOM.Application, ByRef SBOShutDown As Boolean, Optional ByVal VersionToForce As String = Nothing)
            Try


                Dim CurrentVersionInConfig As String = SubMain.GetAppSettings("CrystalReportCurrentVersion")

                Dim IdealVersionToUse As String = String.Empty
                If String.IsNullOrEmpty(VersionToForce) Then
                    IdealVersionToUse = GetIdealVersionForCrystalReports()
                Else
                    IdealVersionToUse = VersionToForce
                End If

                If CurrentVersionInConfig <> IdealVersionToUse Then
                    If String.IsNullOrEmpty(VersionToForce) Then
                        SBOApplication.MessageBox(String.Format("Foi detectada a versão '{0}' do Crystal Reports, porém o {1} utiliza a versão '{2}'. O {1} será configurado para utilizar a versão '{0}'. Após a configuração o {1} será reiniciado. Caso ocorram problemas na exibição de relatórios do add-on, entre em contato com o suporte.", IdealVersionToUse, My.Resources.AddonName, CurrentVersionInConfig))
                    End If

                    '########## Correção no App.Config do Tag de Versão Atual ##################
                    Dim appConfigPath As String = String.Format("{0}\{1}.exe.config", My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName)
                    ' The file is edited as plain text, so both replacements below only match if
                    ' it holds the exact tag and attribute text built from the old value, with the
                    ' same spacing and quoting; otherwise the text is written back unchanged, yet
                    ' the shutdown flag is still set.
                    Dim appConfigString As String = My.Computer.FileSystem.ReadAllText(appConfigPath, System.Text.Encoding.UTF8)

                    Dim AppConfigOriginal_VersionTag As String = String.Format("<add key=""CrystalReportCurrentVersion"" value=""{0}"" />", CurrentVersionInConfig)
                    Dim AppConfigNew_VersionTag As String = String.Format("<add key=""CrystalReportCurrentVersion"" value=""{0}"" />", IdealVersionToUse)

                    Dim AppConfigOriginal_BindingRedirectTag As String = String.Format("oldVersion=""0.0.0.0-99.9.9999.0"" newVersion=""{0}""", CurrentVersionInConfig)
                    Dim AppConfigNew_BindingRedirectTag As String = String.Format("oldVersion=""0.0.0.0-99.9.9999.0"" newVersion=""{0}""", IdealVersionToUse)

                    appConfigString = appConfigString.Replace(AppConfigOriginal_VersionTag, AppConfigNew_VersionTag)
                    appConfigString = appConfigString.Replace(AppConfigOriginal_BindingRedirectTag, AppConfigNew_BindingRedirectTag)

                    My.Computer.FileSystem.WriteAllText(appConfigPath, appConfigString, False, System.Text.Encoding.UTF8)
                    '###########################################################################
                    SBOShutDown = True
                    ' Only the automatic path closes the add-on itself; a forced version relies on
                    ' the caller acting on SBOShutDown.
                    If String.IsNullOrEmpty(VersionToForce) Then
                        SubMain.CloseAddon("")
                    End If
                End If
            Catch ex As Exception
                Dim msgerror As String = String.Format("O {0} será iniciado normalmente, mas ocorreu um erro ao tentar configurar a versão do Crystal Reports. Sugerimos executar ao menos uma vez o SAP com privilégios de usuário administrador. Erro: {1}", My.Resources.AddonName, ex.Message)

                SBOApplication.MessageBox(msgerror)
            End Try
        End Sub

        ''' <summary>
        ''' Returns CrystalIdealVersion when nothing is installed or when that exact version is
        ''' found; otherwise it takes the last entry of GetCRVersions, which is the last match in
        ''' scan order rather than the highest number. For example, detected
        ''' {"13.0.2000.0","13.0.4000.0"} gives "13.0.4000.0", and an empty list gives
        ''' "13.0.3500.0".
        ''' </summary>
        Public Shared Function GetIdealVersionForCrystalReports() As String
            Dim IdealVersion As String = CrystalIdealVersion
            Dim CurrentVersions As List(Of String) = GetCRVersions()

            If CurrentVersions.Count > 0 Then
                If Not CurrentVersions.Contains(CrystalIdealVersion) Then
                    IdealVersion = CurrentVersions.LastOrDefault(Function(x) IsNumeric(x.Replace(".", "")))
                End If
            End If

            Return IdealVersion
        End Function

        ''' <summary>
        ''' Searches every subfolder of the Windows assembly folder for the engine DLL; in that
        ''' cache each copy sits in a folder named after its version, which GetCRVersions parses.
        ''' </summary>
        Private Shared Function GetCRVersionsFullPath(Optional ByVal FileName As String = "CrystalDecisions.CrystalReports.Engine.dll") As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Dim Files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(String.Format("{0}\assembly", Environment.GetFolderPath(Environment.SpecialFolder.Windows)), Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, FileName)

            Return Files
        End Function

        ''' <summary>
        ''' Same search for a second Crystal DLL; its hits are appended after the engine DLL's in
        ''' GetCRVersions.
        ''' </summary>
        Private Shared Function GetCRVersionsFullPath10(Optional ByVal FileName As String = "CrystalDecisions.Data.AdoDotNetInterop.dll") As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Dim Files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(String.Format("{0}\assembly", Environment.GetFolderPath(Environment.SpecialFolder.Windows)), Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, FileName)

            Return Files
        End Function

        ''' <summary>
        ''' Builds the version list from the parent folder of each found file, engine DLL hits
        ''' first, without removing duplicates. With InitialVersionToGet set, versions are compared
        ''' as numbers after dropping the dots: "13.0.3500.0" becomes 13035000 and passes a minimum
        ''' of "13.0.2000.0" (13020000).
        ''' </summary>
        Public Shared Function GetCRVersions(Optional ByVal InitialVersionToGet As String = "") As List(Of String)
            Dim Files = GetCRVersionsFullPath()
            Dim Files10 = GetCRVersionsFullPath10()

            Dim CrystalReportVersions As New List(Of String)
            For Each File In Files
                ' A path too short to split or a value that fails to parse only skips that file.
                Try
                    Dim FileSplit() As String = File.Split(IO.Path.DirectorySeparatorChar)
                    ' For a path ending in ...\13.0.3500.0__token\file.dll the second-to-last
                    ' segment is the version folder, and the text before the first underscore is
                    ' "13.0.3500.0".
                    Dim VersionStringReportVersion_Theorical = FileSplit(FileSplit.Length - 2).Split("_")(0)

                    If IsNumeric(VersionStringReportVersion_Theorical.Replace(".", "")) Then
                        If String.IsNullOrEmpty(InitialVersionToGet) OrElse Double.Parse(VersionStringReportVersion_Theorical.Replace(".", "")) >= Double.Parse(InitialVersionToGet.Replace(".", "")) Then
                            CrystalReportVersions.Add(VersionStringReportVersion_Theorical)
                        End If
                    End If
                Catch
                End Try
            Next
            For Each File In Files10
                Try
                    Dim FileSplit() As String = File.Split(IO.Path.DirectorySeparatorChar)
                    Dim VersionStringReportVersion_Theorical = FileSplit(FileSplit.Length - 2).Split("_")(0)

                    If IsNumeric(VersionStringReportVersion_Theorical.Replace(".", "")) Then
                        If String.IsNullOrEmpty(InitialVersionToGet) OrElse Double.Parse(VersionStringReportVersion_Theorical.Replace(".", "")) >= Double.Parse(InitialVersionToGet.Replace(".", "")) Then
                            CrystalReportVersions.Add(VersionStringReportVersion_Theorical)
                        End If
                    End If
                Catch
                End Try
            Next

            Return CrystalReportVersions
        End Function

        ''' <summary>
        ''' Tries each version of at least 13.0.2000.0, from the end of the list backwards. Each try
        ''' loads that engine assembly by strong name and exports RptTeste.rpt from the add-on
        ''' folder to a PDF in the temp folder. The first version that exports without an exception
        ''' is returned, and an empty string means none did.
        ''' </summary>
        Public Shared Function GetUsableCRVersion() As String
            Dim TempPath As String = IO.Path.GetTempPath
            ' The timestamp down to the second keeps runs in different seconds from sharing one
            ' output name.
            Dim TempFileName As String = String.Format("{0}\RPTTemp{1}.pdf", TempPath, Now.ToString("ddMMyyyyHHmmss"))

            Dim versions As List(Of String) = GetCRVersions("13.0.2000.0")

            Dim rptPath As String = String.Format("{0}\RptTeste.rpt", My.Application.Info.DirectoryPath)
            For i As Integer = (versions.Count - 1) To 0 Step -1

                Dim versionToConcat As String = String.Format("CrystalDecisions.CrystalReports.Engine, Version={0}, Culture=neutral, PublicKeyToken=692fbea5521e1304", versions(i))
                Dim repDocument As Object = Nothing
                Try
                    ' Loading by full name lets a specific installed version be tried apart from
                    ' the one the config binds; the calls below are then made late bound on
                    ' Object.
                    Dim crAssembly = System.Reflection.Assembly.Load(versionToConcat)
                    repDocument = crAssembly.CreateInstance("CrystalDecisions.CrystalReports.Engine.ReportDocument")
                    repDocument.Load(rptPath)
                    repDocument.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, TempFileName)

                    Return versions(i)
                Catch ex As Exception

                Finally
                    ' Runs after both success and failure, so the report is closed even after
                    ' Return; errors while closing are ignored so they cannot replace the result.
                    If repDocument IsNot Nothing Then
                        Try
                            repDocument.Close()
                            repDocument.Dispose()
                        Catch
                        End Try
                    End If
                End Try
            Next

            Return ""
        End Function

        ''' <summary>
        ''' Fixed message for export failures, pointing the user to the add-on's Crystal Reports
        ''' configuration menu.
        ''' </summary>
        Public Shared Function GetCRErrorDescription() As String
            Return String.Format("Ocorreu um erro ao tentar exportar o relatório. Verifique se a versão configurada do Crystal Reports para o add-on está correta através do Menu {0} -> Utilitários -> Crystal Reports - Configuração.", My.Resources.AddonName)
        End Function
    End Class
End Namespace
