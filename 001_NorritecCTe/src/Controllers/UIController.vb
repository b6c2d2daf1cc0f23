' Adapts file and URL handling to the kind of SAP Business One client the add-on runs in: desktop,
' browser or hosted. The environment checks fall back to False when reading the client fails. The
' opening routines branch on those checks to do one of three things: push a file to the browser
' client, show it in a web-browser form, or start it with the operating system shell. Files are
' written to a new GUID-named folder. That folder sits under the extension shared folder on hosted
' installs that have a proxy, and under the OS temp folder otherwise. ClearTempDir removes such
' folders once they are two days old, and only in browser mode.
Imports SAPbouiCOM
Imports System.IO
Imports SAPbobsCOM
Imports B1.Forms.Adapters
Namespace Controllers
Public Class UIController
    ''' <summary>
    ''' Private constructor, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Guard for features that need the desktop client. It throws in the browser client and
    ''' otherwise returns without any effect.
    ''' </summary>
    Public Shared Sub ThrowExceptionCaseClientTypeBeBrowser()
        Dim oApp As SAPbouiCOM.Application = ApplicationAdapter.GetApplication()
        If IsSAPBrowserEnvironment() Then
            Throw New Exception("Item não dá suporte para versão SAP Business One para navegadores de internet (Browser). Recomendado utilizar a versão desktop para ter acesso a este recurso.")
        End If
    End Sub
    ''' <summary>
    ''' Any exception while reading the client type is swallowed and treated as not being the
    ''' browser client.
    ''' </summary>
    Public Shared Function IsSAPBrowserEnvironment() As Boolean
        Try
            Return SBOApplication.ClientType = BoClientType.ct_Browser
        Catch
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same fallback rule as the browser check: an exception while reading the hosted flag gives
    ''' False.
    ''' </summary>
    Public Shared Function IsHostedEnvironment() As Boolean
        Try
            Return SBOApplication.IsHostedEnvironment
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True when ProxyController returns a proxy model. A Nothing model and an exception both give
    ''' False.
    ''' </summary>
    Public Shared Function IsProxyConfigured() As Boolean
        Try
            Return Not (ProxyController.GetProxyModel() Is Nothing)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Needs both a non-empty extension shared folder path and a proxy model. OpenUrl uses this to
    ''' decide whether to build a .url shortcut instead of launching the URL.
    ''' </summary>
    Public Shared Function IsSAPCloudEnvironment() As Boolean
        Return IsCloudEnvironment() AndAlso IsProxyConfigured()
    End Function
    ''' <summary>
    ''' Cloud is inferred from a non-empty shared folder path. GetExtSharedFolderFromCloud returns a
    ''' non-empty path only when the environment is hosted and a command-line argument is present.
    ''' </summary>
    Public Shared Function IsCloudEnvironment() As Boolean
        Return Not (String.IsNullOrEmpty(GetExtSharedFolderFromCloud()))
    End Function
    ''' <summary>
    ''' Null or empty names are ignored. Browser mode is checked first, so a browser client on a
    ''' hosted install sends the file to the browser instead of opening the web-browser form. Only
    ''' when neither case applies is the file started by the OS shell.
    ''' </summary>
    Public Shared Sub OpenFile(ByVal FileName As String)
        If Not (String.IsNullOrEmpty(FileName)) Then
            If IsSAPBrowserEnvironment() Then
                SendFileToBrowser(FileName)
            ElseIf IsCloudEnvironment() Then
                OpenWebBrowser(FileName)
            Else
                System.Diagnostics.Process.Start(FileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' In browser or SAP cloud mode the URL is wrapped in a .url shortcut file. Without a proxy,
    ''' the shortcut goes through OpenFile and so, for a browser client, to SendFileToBrowser. With
    ''' a proxy, the user only gets a status-bar message with the file path. In the other cases the
    ''' URL goes to the web-browser form on cloud, or to the OS shell on the desktop.
    ''' </summary>
    Public Shared Sub OpenUrl(ByVal Url As String, Optional ByVal Name As String = Nothing)
        If (IsSAPBrowserEnvironment() OrElse IsSAPCloudEnvironment()) Then
            Dim PathAndFilename As String = CreateURLFile(Url, Name)
            If Not String.IsNullOrEmpty(PathAndFilename) Then
                If Not (IsProxyConfigured()) Then
                    OpenFile(PathAndFilename)
                Else
                    SendStatusBarMessage(PathAndFilename)
                End If
            End If
        Else
            If IsCloudEnvironment() Then
                OpenWebBrowser(Url)
            Else
                System.Diagnostics.Process.Start(Url)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds an Internet Shortcut file: an [InternetShortcut] section with a URL= line, encoded as
    ''' ISO-8859-1. Without a Name the file is named after the CompanyName resource plus
    ''' '.Link.url'; with Name 'Docs' it becomes 'Docs.url'. Returns the full path inside a new temp
    ''' folder.
    ''' </summary>
    Private Shared Function CreateURLFile(ByVal Url As String, Optional ByVal Name As String = Nothing) As String
        Dim FN As String = String.Format("{0}.Link.url", My.Resources.CompanyName)
        If Not (String.IsNullOrEmpty(Name)) Then
            FN = String.Format("{0}.url", Name)
        End If
        Dim Content As String = String.Format("[InternetShortcut]{0}URL={1}", vbNewLine, Url)
        Return CreateFileInTempDir(FN, Content, System.Text.Encoding.GetEncoding("ISO-8859-1"))
    End Function
    Private Shared Sub SendStatusBarMessage(ByVal PathAndFilename As String)
        SBOApplication.StatusBar.SetText(String.Format("Arquivo criado com sucesso em '{0}'.", PathAndFilename), BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
    End Sub
    ''' <summary>
    ''' Case-insensitive check of the last four characters. A name shorter than four characters is
    ''' compared whole, so it can never match.
    ''' </summary>
    Private Shared Function IsUrlFile(ByVal FileName As String) As Boolean
        Return Right(FileName, 4).ToLower() = ".url"
    End Function
    ''' <summary>
    ''' Passes the URL or file path to Show on a new form from the Helpers namespace. This is the
    ''' cloud-mode path used instead of the OS shell.
    ''' </summary>
    Private Shared Sub OpenWebBrowser(ByVal UrlOrFile As String)
        Dim wbfrm As New Norritec.CTe.Helpers.LORLEZAWebBrowser
        wbfrm.Show(UrlOrFile)
    End Sub
    ''' <summary>
    ''' Each call creates a new unique folder. Example: work folder '...\Temp\' with add-on name
    ''' 'My-Addon' gives '...\Temp\MyAddon\&lt;new guid&gt;'. Files that must sit together need the
    ''' returned path kept, not a second call.
    ''' </summary>
    Public Shared Function GetTempDir() As String
        Dim TempDir As String = String.Format("{0}{1}\{2}", GetOSWorkFolder(), My.Resources.AddonName.Replace("-", ""), Guid.NewGuid().ToString())
        If Not (My.Computer.FileSystem.DirectoryExists(TempDir)) Then
            My.Computer.FileSystem.CreateDirectory(TempDir)
        End If
        Return TempDir
    End Function
    ''' <summary>
    ''' Deletes subfolders of the add-on work folder whose creation time is at least two days before
    ''' now, as counted by DateDiff in days. It runs only in browser mode. Any exception, such as a
    ''' locked file, silently ends the whole cleanup, including the remaining folders.
    ''' </summary>
    Public Shared Sub ClearTempDir()
        Try
            If IsSAPBrowserEnvironment() Then
                Dim sTempDir As String = String.Format("{0}{1}", GetOSWorkFolder(), My.Resources.AddonName.Replace("-", ""))
                If My.Computer.FileSystem.DirectoryExists(sTempDir) Then
                    Dim Dir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(sTempDir)
                    Dim SubDirs As System.IO.DirectoryInfo() = Dir.GetDirectories()
                    Dim SubDirsWithOlderCreationDate As List(Of System.IO.DirectoryInfo) = SubDirs.Where(Function(s) DateDiff(DateInterval.Day, s.CreationTime, Now) >= 2).ToList()
                    For Each DirToDelete As System.IO.DirectoryInfo In SubDirsWithOlderCreationDate
                        My.Computer.FileSystem.DeleteDirectory(DirToDelete.FullName, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The result always ends in a backslash, so callers append names directly. Hosted installs
    ''' with a proxy use the extension shared folder; all others use the OS temp folder.
    ''' </summary>
    Private Shared Function GetOSWorkFolder()
        Dim strPath As String
        If IsHostedEnvironment() AndAlso IsProxyConfigured() Then
            strPath = GetExtSharedFolderFromCloud()
        Else
            strPath = My.Computer.FileSystem.SpecialDirectories.Temp
        End If
        If Not (Right(strPath, 1) = "\") Then
            strPath = strPath + "\"
        End If
        Return strPath
    End Function
    ''' <summary>
    ''' Needs at least one command-line argument after the executable, plus a hosted environment.
    ''' The first argument is passed to GetExtensionSharedFolderPathEx. Any failure yields an empty
    ''' string, which IsCloudEnvironment reads as not cloud.
    ''' </summary>
    Private Shared Function GetExtSharedFolderFromCloud() As String
        Try
            Dim oApp As SAPbouiCOM.Application = ApplicationAdapter.GetApplication()
            If (Environment.GetCommandLineArgs().GetUpperBound(0) >= 1 AndAlso IsHostedEnvironment()) Then
                Return oApp.Company.GetExtensionSharedFolderPathEx(Environment.GetCommandLineArgs().GetValue(1))
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Writes with append set to False inside a just-created unique folder, so FileName only has to
    ''' be valid, not unique.
    ''' </summary>
    Public Shared Function CreateFileInTempDir(ByVal FileName As String, ByVal FileContent As String, ByVal Encoding As System.Text.Encoding) As String
        Dim FilePathAndName As String = String.Format("{0}\{1}", GetTempDir(), FileName)
        My.Computer.FileSystem.WriteAllText(FilePathAndName, FileContent, False, Encoding)
        Return FilePathAndName
    End Function
    ''' <summary>
    ''' Returns the path after opening, so callers can still reuse or delete the file.
    ''' </summary>
    Public Shared Function CreateFileInTempDirAndOpen(ByVal FileName As String, ByVal FileContent As String, ByVal Encoding As System.Text.Encoding) As String
        Dim FilePathAndName As String = CreateFileInTempDir(FileName, FileContent, Encoding)
        If Not (String.IsNullOrEmpty(FilePathAndName)) Then
            OpenFile(FilePathAndName)
        End If
        Return FilePathAndName
    End Function
    Public Shared Function SendFileToBrowser(ByVal FileName As String) As Boolean
        Return SBOApplication.SendFileToBrowser(FileName)
    End Function
    Public Shared Function GetFileFromBrowser() As String
        Return SBOApplication.GetFileFromBrowser
    End Function
    ''' <summary>
    ''' Browser mode only. Every listed item is hidden. Items whose UID starts with 'txt' also get
    ''' the temp folder path written into their edit text, and one folder is shared by all of them
    ''' in a single call.
    ''' </summary>
    Public Shared Sub SetTempDirToFormControlsOnBrowserMode(ByRef Form As SAPbouiCOM.Form, ParamArray UIDControls() As String)
        If IsSAPBrowserEnvironment() Then
            Dim tempDir As String = GetTempDir()
            For Each UID As String In UIDControls
                Dim oItem As Item = Form.Items.Item(UID)
                oItem.Visible = False
                If Mid(UID, 1, 3) = "txt" Then
                    Dim oEditText As EditText = CType(oItem.Specific, EditText)
                    oEditText.Value = tempDir
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Browser mode only: each listed item is made invisible; desktop forms are left unchanged.
    ''' </summary>
    Public Shared Sub HiddenControlsOnBrowserMode(ByRef Form As SAPbouiCOM.Form, ParamArray UIDControls() As String)
        If IsSAPBrowserEnvironment() Then
            For Each UID As String In UIDControls
                Dim oItem As Item = Form.Items.Item(UID)
                oItem.Visible = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Browser mode only: each listed item stays visible but is disabled.
    ''' </summary>
    Public Shared Sub DisableControlsOnBrowserMode(ByRef Form As SAPbouiCOM.Form, ParamArray UIDControls() As String)
        If IsSAPBrowserEnvironment() Then
            For Each UID As String In UIDControls
                Dim oItem As Item = Form.Items.Item(UID)
                oItem.Enabled = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Zips the whole SourcePath folder into a fresh temp folder, so the zip cannot clash with an
    ''' earlier one, then sends it to the browser. It does not check the client type itself.
    ''' </summary>
    Public Shared Sub SentZipFileToBrowser(ByVal SourcePath As String, ByVal DestinationZipName As String)
        Dim ZipPathAndName As String = String.Format("{0}\{1}.zip", GetTempDir(), DestinationZipName)
        System.IO.Compression.ZipFile.CreateFromDirectory(SourcePath, ZipPathAndName)
        SendFileToBrowser(ZipPathAndName)
    End Sub
End Class
End Namespace
