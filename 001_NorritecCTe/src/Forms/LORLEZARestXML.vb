' Restores stored CT-e XML files for a date range into a folder the user chooses, one file per
' document. Show fills the branch combo and attaches a business-partner Choose From List. Picking
' a branch reveals the rest of the form and loads that branch's configuration into _Config, so a
' branch must be chosen before restoring. The restore button validates the inputs and sets _Path,
' fetches matching documents into _Docs, and writes each document's XML into optional year, month
' and day subfolders. Per-document failures go to Log.txt, the totals are shown at the end, and in
' browser mode the folder is zipped and sent to the browser.
Imports B1.Forms.Adapters
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports Norritec.CTe.SEFAZInterfaces


Namespace Forms
Public Class LORLEZARestXML
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Branch configuration loaded by InitFrm whenever a real branch is picked; RestoreXMLs passes
    ''' it to each restore call as it stands.
    ''' </summary>
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Held WithEvents so the form receives application-wide ItemEvents, which
    ''' _Application_ItemEvent filters down to this form.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

#Region "VARIABLES"
    ''' <summary>
    ''' Created at the start of a restore and stopped and cleared in its Finally, so each run gets a
    ''' new bar.
    ''' </summary>
    Private _ProgressBar As SAPbouiCOM.ProgressBar
    ''' <summary>
    ''' Restore root directory, set by ValidateForm only after the directory is confirmed to exist.
    ''' Until then it is empty and WriteLog falls back to the temp directory.
    ''' </summary>
    Private _Path As String
    ''' <summary>
    ''' Shared, so every instance of this form sees the same list. JuntaXml and RestoreXMLs both
    ''' overwrite it with a fresh query.
    ''' </summary>
    Private Shared _Docs As List(Of RestXMLModel)
#End Region

#Region "FUNCTIONS"

    ''' <summary>
    ''' Freezes the form while the combo and Choose From List are built, and the Finally unfreezes
    ''' it even if setup throws.
    ''' </summary>
    Public Sub Show()
        Try
            MyBase.Show()
            SBOForm.Freeze(True)

            _Application = SBOApplication

            LoadDDLFil()
            AddChooseFromLists()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Entry "0" is the placeholder. Each branch row adds its Id as the value and its Nome as the
    ''' description, so selecting "1" picks whichever row has Id 1.
    ''' </summary>
    Private Sub LoadDDLFil()
        ddlFil.ValidValues.Add(0, "Selecione")

        Using dtBranch As System.Data.DataTable = BranchController.GetCompaniesInfo(False)
            For Each dr As System.Data.DataRow In dtBranch.Rows
                ddlFil.ValidValues.Add(dr("Id"), dr("Nome"))
            Next
        End Using

        'Caso não seja multi empresa, ja seleciona a empresa padrão
        If SubMain.IsMultiBranch Then
            ' With several branches the user must choose, so the placeholder stays selected and
            ' the form stays hidden until they do.
            ddlFil.SBOComboBox.Select("0")

        Else
            ddlFil.SBOComboBox.Select("1")
        End If

    End Sub

    Private Sub ddlFil_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles ddlFil.et_COMBO_SELECT
        ' Acts only on the after-action event, once the selection has actually changed.
        If pVal.ActionSuccess = False Then Exit Sub

        Try
            SBOForm.Freeze(True)

            Dim visibility As Boolean
            ' The placeholder "0" hides every item except "1", lblFil and ddlFil. A real branch
            ' shows them all and first reloads the branch configuration.
            If ddlFil.SBOComboBox.Selected.Value = "0" Then
                visibility = False
            Else
                visibility = True
                'Caso a filial tenha sido selecionada e não "Selecione" inicializa o formulario com as configurações da filial.
                InitFrm()
            End If

            For i As Integer = 0 To SBOForm.Items.Count - 1
                If Not (SBOForm.Items.Item(i).UniqueID = "1" Or SBOForm.Items.Item(i).UniqueID = "lblFil" Or SBOForm.Items.Item(i).UniqueID = "ddlFil") Then
                    SBOForm.Items.Item(i).Visible = visibility
                End If
            Next

            ' Called after the loop so the loop's blanket visibility does not override what this
            ' applies to the directory controls.
            UIController.HiddenControlsOnBrowserMode(SBOForm, {"lblDir", "txtDir", "btnDir"})

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub InitFrm()
        ' The selected combo value, a branch Id, is the key for loading that branch's CT-e
        ' settings.
        _Config = ConfigCTeController.GetConfigCTe(ddlFil.SBOComboBox.Selected.Value)

        Dim d As DateTime = _Config.InicioOpe
        ' A start date on or before 1900-01-01, such as an uninitialized DateTime, is treated as
        ' not configured and gets the "não definida" caption.
        If d > CDate("1900-01-01") Then
            lblIniOpe.SBOStaticText.Caption = String.Format("Data de início das operações: {0}", d.ToString("dd/MM/yyyy"))
        Else
            lblIniOpe.SBOStaticText.Caption = "Data de início das operações não definida."
        End If

        UIController.SetTempDirToFormControlsOnBrowserMode(SBOForm, {"lblDir", "txtDir", "btnDir"})
    End Sub

    Private Sub AddChooseFromLists()

        AddChooseFromListsPN(txtPar.SBOEditText)

    End Sub

    ''' <summary>
    ''' Creates a Choose From List with the fixed UID "CflPN1" and binds it to the given field by
    ''' CardCode. A second call would fail on the duplicate UID, and any error here is only written
    ''' to the console.
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByRef txt As SAPbouiCOM.EditText)
        Try
            Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
            Dim oCons As SAPbouiCOM.Conditions
            Dim oCon As SAPbouiCOM.Condition
            Dim oCFL As SAPbouiCOM.ChooseFromList
            Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams

            oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
            oCFLs = SBOForm.ChooseFromLists

            'Adiciona CFL para Parceiro
            oCFLCreationParams.MultiSelection = False
            oCFLCreationParams.ObjectType = Integer.Parse(SAPbouiCOM.BoLinkedObject.lf_BusinessPartner).ToString
            oCFLCreationParams.UniqueID = "CflPN1"
            oCFL = oCFLs.Add(oCFLCreationParams)

            txt.ChooseFromListUID = "CflPN1"
            txt.ChooseFromListAlias = "CardCode"

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one timestamped line to Log.txt in the restore folder, or in the temp directory
    ''' before one is set. With a Doc the line reads "&lt;time&gt;:  Doc: &lt;DocEntry&gt; Tipo:
    ''' &lt;JournalMemo&gt; Falha: &lt;message&gt;".
    ''' </summary>
    Private Sub WriteLog(ByVal Log As String, Optional ByRef Doc As RestXMLModel = Nothing)
        Dim TemporarioPath As String = _Path
        If String.IsNullOrEmpty(TemporarioPath) Then TemporarioPath = UIController.GetTempDir()
        Dim FullName As String = String.Format("{0}\Log.txt", TemporarioPath)

        'Se o arquivo não existir, cria o arquivo vazio
        If My.Computer.FileSystem.FileExists(FullName) = False Then
            ' Creates the file empty first so the append below always has an existing file to
            ' open.
            My.Computer.FileSystem.WriteAllText(FullName, String.Empty, False)
        End If

        Dim Modelo As String = String.Empty
        Dim ObjType As String = String.Empty
        Dim NF As String
        If Doc Is Nothing Then
            NF = String.Format("{0} {1}", Now.ToString("dd/MM/yyyy HH:mm:ss: "), Log)
        Else
            ObjType = Doc.DocEntry
            Modelo = Doc.JournalMemo
            NF = String.Format("{0} {1}", Now.ToString("dd/MM/yyyy HH:mm:ss: "), String.Format("Doc: {0} Tipo: {1} Falha: {2}", ObjType, Modelo, Log))
        End If

        ' Opens and closes the file on every call, so each logged line is flushed at once.
        Dim file As System.IO.TextWriter = System.IO.File.AppendText(FullName)

        file.WriteLine(NF)

        file.Close()

    End Sub

#End Region

#Region "EVENTOS DO CLIQUE DOS BOTOES"

    Private Sub btnDir_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDir.et_CLICK
        If pVal.ActionSuccess = False Then Exit Sub

        Try
            ' The chosen folder only fills txtDir. ValidateForm checks later that it exists.
            Dim fld As New SBOFolderBrowserDialogHelper
            If fld.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtDir.SBOEditText.Value = fld.SelectedPath
            End If

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message, , "Ok")
        End Try

    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess = False Then Exit Sub

        SBOForm.Close()

    End Sub


#End Region

#Region "MARCADORES"

    Private Sub ckAll_et_ITEM_PRESSED(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles ckAll.et_ITEM_PRESSED
        If pVal.ActionSuccess = False Then Exit Sub

        ' The master box copies its new state to all eight document-type boxes. It does not track
        ' them afterwards.
        ckEnt.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckDev.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckNFS.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckDevNFS.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckRecMerc.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckDevMerc.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckNFE.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked
        ckDevNFE.SBOCheckBox.Checked = ckAll.SBOCheckBox.Checked

    End Sub

    Private Sub ckAllDiv_et_ITEM_PRESSED(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles ckAllDiv.et_ITEM_PRESSED
        If pVal.ActionSuccess = False Then Exit Sub

        ' Same mirroring for the year, month and day subfolder boxes.
        ckAno.SBOCheckBox.Checked = ckAllDiv.SBOCheckBox.Checked
        ckMes.SBOCheckBox.Checked = ckAllDiv.SBOCheckBox.Checked
        ckDia.SBOCheckBox.Checked = ckAllDiv.SBOCheckBox.Checked

    End Sub

#End Region

#Region "EVENTOS DE APPLICATION"
    'Trata eventos para esse _Application
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        ' The application event fires for every open form, so anything not from this form is
        ' ignored.
        If Not FormUID = SBOForm.UniqueID Then Exit Sub

        If pVal.ActionSuccess = False Then Exit Sub

        ' Only after-action Choose From List events are forwarded, once the user has confirmed a
        ' selection.
        If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
            ChooseFromList(FormUID, pVal, BubbleEvent)
        End If

    End Sub
#End Region

#Region "TRATA O RETORNO DO CHOOSE FROM LIST"
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            Dim oDataTable As SAPbouiCOM.DataTable
            Dim sCFL_ID As String
            oCFLEvento = pVal
            sCFL_ID = oCFLEvento.ChooseFromListUID
            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(sCFL_ID)
            Dim sValor As String
            'Verifica se existe valor selecionado
            If Not oCFLEvento.SelectedObjects Is Nothing Then
                oDataTable = oCFLEvento.SelectedObjects
                ' Takes the first column of the first selected row and writes it into whichever
                ' item raised the event. Any error is swallowed.
                sValor = System.Convert.ToString(oDataTable.GetValue(0, 0))
                Dim oMatrix As SAPbouiCOM.EditText
                oMatrix = CType(SBOForm.Items.Item(oCFLEvento.ItemUID).Specific, SAPbouiCOM.EditText)
                oMatrix.Value = sValor
            End If
        Catch
        End Try

    End Sub
#End Region

#Region "START"

    ''' <summary>
    ''' Wired to btnRest despite the name.
    ''' </summary>
    Private Sub btnSave_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnRest.et_CLICK
        If pVal.ActionSuccess = False Then Exit Sub

        RestoreXMLs()

    End Sub

    ''' <summary>
    ''' Any exception from validation, the query or the summary step ends the whole run in the outer
    ''' catch, which logs it and shows it. Exceptions for a single document are caught inside the
    ''' loop instead, so the loop goes on.
    ''' </summary>
    Private Sub RestoreXMLs()
        Try
            Dim DateFrom As DateTime
            Dim DateTo As DateTime
            ValidateForm(DateFrom, DateTo)

            ' JuntaXml always finishes by throwing its count message, so with this box checked the
            ' run ends in the outer catch and no XML is restored.
            If ckJuntaXml.SBOCheckBox.Checked Then
                JuntaXml(DateFrom, DateTo)
            End If

            _Docs = GetDocs(DateFrom, DateTo)
            If _Docs.Count = 0 Then Throw New Exception("Nenhum documento encontrado para restauração.")
            Try
                ' Failing to create the bar is swallowed. The loop then runs without progress
                ' because it checks for Nothing.
                If _ProgressBar Is Nothing Then _ProgressBar = SBOApplication.StatusBar.CreateProgressBar(String.Empty, _Docs.Count, False)
                _ProgressBar.Text = "Restaurando XML's"
                _ProgressBar.Value = 0
                System.Windows.Forms.Application.DoEvents()
            Catch
            End Try

            Dim _LastYear As Integer = 0
            Dim _LastMonth As Integer = 0
            Dim _LastDay As Integer = 0
            Dim _TempYear As Integer = 0
            Dim _TempMonth As Integer = 0
            Dim _TempDay As Integer = 0
            Dim _SuccessCont As Integer = 0
            Dim _ErrorCont As Integer = 0

            Dim Overwrite As Boolean = ckSob.SBOCheckBox.Checked
            Dim ckAno As Boolean = Me.ckAno.SBOCheckBox.Checked
            Dim ckMes As Boolean = Me.ckMes.SBOCheckBox.Checked
            Dim ckDia As Boolean = Me.ckDia.SBOCheckBox.Checked

            ' Each document is written into the temp path (_Path) and then moved into aPath. The
            ' moves run in order, and DoEvents keeps the UI responsive between them.
            For i As Integer = 0 To _Docs.Count - 1
                If _ProgressBar IsNot Nothing Then
                    _ProgressBar.Text = String.Format("Gerando XML {0} de {1}. Aguarde...", i + 1, _Docs.Count)
                    _ProgressBar.Value += 1
                End If
                System.Windows.Forms.Application.DoEvents()

                Dim aPath = String.Empty
                Dim aTemporario As String = _Path

                Try

                    ' Folders nest in the order year, month, day, and each level is created on
                    ' demand. With only ckMes and ckDia, a document from day 7 of month 3 goes to
                    ' <dir>\Mes 3\Dia 7. CInt drops the leading zero, and ckAno would add "Ano
                    ' <year>" in front.
                    If ckAno Then
                        'verifica se existe pasta do Ano
                        _TempYear = CInt(_Docs(i).DocDate.ToString("yyyy"))
                        _LastYear = _TempYear
                        aPath = String.Format("{0}\Ano {1}", _Path, _LastYear)
                        If Not My.Computer.FileSystem.DirectoryExists(aPath) Then My.Computer.FileSystem.CreateDirectory(aPath)

                    End If

                    If ckMes Then
                        'verifica se existe pasta do Mês
                        _TempMonth = CInt(_Docs(i).DocDate.ToString("MM"))
                        _LastMonth = _TempMonth
                        If ckAno Then
                            aPath = String.Format("{0}\Mes {1}", aPath, _LastMonth)
                        Else
                            aPath = String.Format("{0}\Mes {1}", _Path, _LastMonth)
                        End If

                        If Not My.Computer.FileSystem.DirectoryExists(aPath) Then My.Computer.FileSystem.CreateDirectory(aPath)

                    End If

                    If ckDia Then
                        'verifica se existe pasta do Dia
                        _TempDay = CInt(_Docs(i).DocDate.ToString("dd"))
                        _LastDay = _TempDay

                        If ckAno Or ckMes Then
                            aPath = String.Format("{0}\Dia {1}", aPath, _LastDay)
                        Else
                            aPath = String.Format("{0}\Dia {1}", _Path, _LastDay)
                        End If

                        If Not My.Computer.FileSystem.DirectoryExists(aPath) Then My.Computer.FileSystem.CreateDirectory(aPath)

                    End If

                    ' With no subfolder option the destination equals the temp path, so the
                    ' Restore calls skip their copy and delete.
                    If Not ckAno AndAlso Not ckMes AndAlso Not ckDia Then
                        aPath = _Path
                    End If

                    Dim FileName As String = GetFileName(_Docs(i))
                    Dim Modelo As String = GetModelo(_Docs(i))
                    ' Without Overwrite, a document whose target file already exists is skipped
                    ' but still counted as a success. The names checked here match what
                    ' GetCancCTeXml and GetAutCTeXml produce.
                    If _Docs(i).IsCancellation Then
                        If Overwrite OrElse My.Computer.FileSystem.FileExists(String.Format("{0}\{1}-Canc{2}.xml", aPath, FileName, Modelo)) = False Then
                            RestoreCancCTeXml(aTemporario, aPath, Overwrite, _Docs(i), _Config)
                        End If

                    Else
                        If Overwrite OrElse My.Computer.FileSystem.FileExists(String.Format("{0}\{1}-{2}.xml", aPath, FileName, Modelo)) = False Then
                            RestoreAutCTeXml(aTemporario, aPath, Overwrite, _Docs(i), _Config)
                        End If

                    End If

                    _SuccessCont += 1

                Catch ex As Exception
                    _ErrorCont += 1

                    ' Status checks, a missing XML and file errors all land here, and each is
                    ' logged against its document.
                    WriteLog(ex.Message, _Docs(i))

                End Try

            Next

            Dim msg As String = String.Format("{0} arquivo(s) gerado(s) com sucesso. {1} arquivo(s) com falha(s).", _SuccessCont, _ErrorCont)
            If _ErrorCont > 0 Then
                ' In browser mode the log goes out in the zip. Otherwise the message points at the
                ' chosen directory, where WriteLog put Log.txt.
                If UIController.IsSAPBrowserEnvironment Then
                    msg += " Veja as falhas no arquivo de log enviado junto com os XMLs gerados."
                Else
                    msg += String.Format(" Veja as falhas no arquivo [{0}].", txtDir.SBOEditText.Value)
                End If
            End If

            WriteLog(msg)
            SBOApplication.MessageBox(msg, , "Ok")

            ' Zips the whole restore root, including the subfolders and Log.txt, only when at
            ' least one document succeeded.
            If _SuccessCont > 0 AndAlso UIController.IsSAPBrowserEnvironment Then
                'CASO SAP BROWSER ENVIA O ZIP DO LOG DE ESPELHOS PARA O BROWSER
                Dim NomeEspelho As String = String.Format("{0}-CTe-de-{1}-ate-{2}", My.Resources.CompanyShortName, DateFrom.ToString("yyyyMMdd"), DateTo.ToString("yyyyMMdd"))

                UIController.SentZipFileToBrowser(_Path, NomeEspelho)
            End If

        Catch ex As Exception
            WriteLog(ex.Message)
            SBOApplication.MessageBox(ex.Message, , "Ok")
        Finally
            Try
                ' Clearing the field makes the next run create a new bar instead of reusing a
                ' stopped one.
                If _ProgressBar IsNot Nothing Then _ProgressBar.Stop()
                _ProgressBar = Nothing
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Dates are read as yyyyMMdd text: characters 1-4, 5-6 and 7-8 are rejoined with dashes and
    ''' parsed by CDate. Equal dates pass. Only From later than To is rejected.
    ''' </summary>
    Private Sub ValidateForm(ByRef DateFrom As Date, ByRef DateTo As Date)
        ValidateTXT(lblDe, txtDe)
        Try
            DateFrom = CDate(String.Format("{0}-{1}-{2}", Mid(txtDe.SBOEditText.Value, 1, 4), Mid(txtDe.SBOEditText.Value, 5, 2), Mid(txtDe.SBOEditText.Value, 7, 2)))
        Catch
            Throw New Exception("Data-de é inválida.")
        End Try

        ValidateTXT(lblAte, txtAte)
        Try
            DateTo = CDate(String.Format("{0}-{1}-{2}", Mid(txtAte.SBOEditText.Value, 1, 4), Mid(txtAte.SBOEditText.Value, 5, 2), Mid(txtAte.SBOEditText.Value, 7, 2)))
        Catch
            Throw New Exception("Data-até é inválida.")
        End Try

        If DateFrom > DateTo Then
            Throw New Exception("Data-até deve ser maior que data-de.")
        End If

        ValidateTXT(lblDir, txtDir)
        If My.Computer.FileSystem.DirectoryExists(txtDir.SBOEditText.Value) = False Then
            Throw New Exception("Local (diretório) de restauração não existe.")
        End If

        ' _Path is set only after the directory check passes, so a failed validation leaves the
        ' previous value in place.
        _Path = txtDir.SBOEditText.Value

        ValidateCheckBoxList()

    End Sub

    ''' <summary>
    ''' At least one of the eight document-type boxes must be checked, because each one adds an
    ''' object type in GetDocs.
    ''' </summary>
    Private Sub ValidateCheckBoxList()
        If ckNFS.SBOCheckBox.Checked = False _
        AndAlso ckDevNFS.SBOCheckBox.Checked = False _
        AndAlso ckEnt.SBOCheckBox.Checked = False _
        AndAlso ckDev.SBOCheckBox.Checked = False _
        AndAlso ckRecMerc.SBOCheckBox.Checked = False _
        AndAlso ckDevMerc.SBOCheckBox.Checked = False _
        AndAlso ckNFE.SBOCheckBox.Checked = False _
        AndAlso ckDevNFE.SBOCheckBox.Checked = False Then
            Throw New Exception("Selecione ao menos um item de 'Tipos' de NF")
        End If
    End Sub

    ''' <summary>
    ''' Any failure while reading the field, including an empty value, becomes one message naming
    ''' the field by its label caption.
    ''' </summary>
    Private Sub ValidateTXT(ByVal lbl As StaticTextAdapter, ByVal txt As EditTextAdapter)
        Try
            If String.IsNullOrEmpty(txt.SBOEditText.Value) Then
                Throw New Exception()
            End If
        Catch
            Throw New Exception($"Campo '{lbl.SBOStaticText.Caption}' deve ser preenchido corretamente.")
        End Try
    End Sub

#Region "GET CTes"
    ''' <summary>
    ''' CardCode may be empty, and BPLId is the selected branch Id. Each checked box adds one
    ''' SAPbobsCOM object type to the filter.
    ''' </summary>
    Private Function GetDocs(DateFrom As Date, DateTo As Date) As List(Of RestXMLModel)
        Try
            Dim Params = New RestXMLParametersModel With {
                .From = DateFrom,
                .[To] = DateTo,
                .CardCode = txtPar.Text,
                .BPLId = ddlFil.SBOComboBox.Selected.Value,
                .DocTypes = New List(Of SAPbobsCOM.BoObjectTypes)
            }

            If ckNFS.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oInvoices)
            If ckDevNFS.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oCreditNotes)
            If ckEnt.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oDeliveryNotes)
            If ckDev.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oReturns)
            If ckRecMerc.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes)
            If ckDevMerc.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oPurchaseReturns)
            If ckNFE.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oPurchaseInvoices)
            If ckDevNFE.SBOCheckBox.Checked Then Params.DocTypes.Add(SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes)

            Return RestXMLController.GetDocs(Params)

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Queries the same documents itself. For each one whose parsed return XML lacks "&lt;infCte"
    ''' while the sent XML has it, it calls SaveXmlProcCTe, the CT-e class for model "57" and the
    ''' CTe-OS class otherwise.
    ''' </summary>
    Private Function JuntaXml(DateFrom As Date, DateTo As Date)
        Dim i As Integer = 0

        _Docs = GetDocs(DateFrom, DateTo)
        If _Docs.Count = 0 Then Throw New Exception("Nenhum documento encontrado para restauração.")
        For indL As Integer = 0 To _Docs.Count - 1
            If Not String.IsNullOrEmpty(_Docs(indL).XmlRet) Then
                Dim xmlRet As String = _Docs(indL).XmlRet
                Dim xmlEnv As String = _Docs(indL).XmlEnv
                Dim xmld As System.Xml.XmlDocument = enviadorCTev400.GetXmlDocument(xmlRet)
                Dim xmle As System.Xml.XmlDocument = enviadorCTev400.GetXmlDocument(xmlEnv)
                If Not xmld.InnerXml.Contains("<infCte") Then
                    If xmle.InnerXml.Contains("<infCte") Then
                        i += 1
                        If _Docs(indL).Modelo = "57" Then
                            enviadorCTev400.SaveXmlProcCTe(_Docs(indL).DocEntry, _Docs(indL).ObjType, SBOCompany)
                        Else
                            enviadorCTeOSv400.SaveXmlProcCTe(_Docs(indL).DocEntry, _Docs(indL).ObjType, SBOCompany)
                        End If
                    End If
                End If

            End If

        Next

        ' Always ends by throwing, so the count reaches the user through RestoreXMLs' catch and
        ' message box.
        Throw New Exception($"Foram corrigidos {i.ToString} Xml's.")
    End Function

#End Region

#Region "GET PATH"

#Region "CTe"

    ''' <summary>
    ''' Writes the cancellation XML into TemporarioPath, then copies it to DestinationPath and
    ''' deletes the temp copy. If CopyFile throws because the file exists and Overwrite is off, the
    ''' temp file stays and the exception goes to the caller.
    ''' </summary>
    Public Shared Sub RestoreCancCTeXml(TemporarioPath As String, DestinationPath As String, Overwrite As Boolean, ByRef Doc As RestXMLModel, Optional ByRef Config As ConfigCTeModel = Nothing)
        If My.Computer.FileSystem.DirectoryExists(DestinationPath) = False Then
            Throw New Exception(String.Format("Diretório de destino '{0}' não encontrado.", DestinationPath))
        End If

        Dim DanFePath As String = GetCancCTeXml(TemporarioPath, Doc, Config)
        Dim NewFile = My.Computer.FileSystem.GetFileInfo(DanFePath)
        Dim NewPath = String.Format("{0}\{1}", DestinationPath, NewFile.Name)
        ' When both paths match, as with no subfolder options, the file is already in place and
        ' copying it onto itself is avoided.
        If DanFePath <> NewPath Then
            My.Computer.FileSystem.CopyFile(DanFePath, NewPath, Overwrite)
            My.Computer.FileSystem.DeleteFile(DanFePath)
        End If


    End Sub

    Private Shared Function GetCancCTeXml(filePath As String, ByRef Doc As RestXMLModel, Optional ByRef Config As ConfigCTeModel = Nothing) As String
        ' Only status 101, 135 or 136 is accepted. Anything else throws before a file is written.
        If Doc.Status <> "101" AndAlso Doc.Status <> "135" AndAlso Doc.Status <> "136" Then Throw New Exception("O arquivo só poderá ser visualizado caso o CT-e esteja com status = 101, 135 ou 136 - Cancelamento de CT-e homologado.")

        Dim FileName As String = GetFileName(Doc)
        Dim Modelo As String = GetModelo(Doc)

        ' Names the file "<FileName>-Canc<Modelo>.xml", for example "<access key>-CancCTe.xml", in
        ' the same form RestoreXMLs checks for.
        Dim FullName As String = String.Format("{0}\{1}-Canc{2}.xml", filePath, FileName, Modelo)

        WriteAllXmlInFile(Doc, FullName)

        Return FullName

    End Function

    ''' <summary>
    ''' Same write-then-move flow as RestoreCancCTeXml, for authorized documents.
    ''' </summary>
    Public Shared Sub RestoreAutCTeXml(TemporarioPath As String, DestinationPath As String, Overwrite As Boolean, ByRef Doc As RestXMLModel, Optional ByRef Config As ConfigCTeModel = Nothing)
        If My.Computer.FileSystem.DirectoryExists(DestinationPath) = False Then
            Throw New Exception(String.Format("Diretório de destino '{0}' não encontrado.", DestinationPath))
        End If

        Dim DanFePath As String = GetAutCTeXml(TemporarioPath, Doc, Config)
        Dim NewFile = My.Computer.FileSystem.GetFileInfo(DanFePath)
        Dim NewPath = String.Format("{0}\{1}", DestinationPath, NewFile.Name)
        If DanFePath <> NewPath Then
            My.Computer.FileSystem.CopyFile(DanFePath, NewPath, Overwrite)
            My.Computer.FileSystem.DeleteFile(DanFePath)
        End If

    End Sub

    Public Shared Function GetAutCTeXml(filePath As String, ByRef Doc As RestXMLModel, Optional ByRef Config As ConfigCTeModel = Nothing) As String
        ' Only status 100 is accepted.
        If Doc.Status <> "100" Then Throw New Exception("O arquivo só poderá ser visualizado caso a CTe esteja com status = 100 - Autorizado o uso da CT-e.")

        Dim FileName As String = GetFileName(Doc)
        Dim Modelo As String = GetModelo(Doc)

        Dim FullName As String = String.Format("{0}\{1}-{2}.xml", filePath, FileName, Modelo)

        WriteAllXmlInFile(Doc, FullName)

        Return FullName

    End Function

    ''' <summary>
    ''' Writes Doc.Xml as UTF-8 and replaces any existing file with that name. An empty XML is
    ''' reported as a missing file.
    ''' </summary>
    Private Shared Sub WriteAllXmlInFile(ByRef Doc As RestXMLModel, ByVal FullName As String)
        Dim xml As String = Doc.Xml
        If String.IsNullOrEmpty(xml) Then Throw New Exception("Arquivo não encontrado.")

        My.Computer.FileSystem.WriteAllText(FullName, xml, False, System.Text.Encoding.UTF8)
    End Sub

#End Region


    ''' <summary>
    ''' Config is ByRef: when Nothing, the configuration for branch 1 is loaded, or for the
    ''' document's BPLId under multi-branch, and assigned back to the caller's variable before its
    ''' BackupPath is returned.
    ''' </summary>
    Private Shared Function GetPath(ByRef Doc As RestXMLModel, Optional ByRef Config As ConfigCTeModel = Nothing) As String
        'Busca configurações da filial
        If Config Is Nothing Then
            Dim fil As Integer = 1
            If CompanyController.UsesMultiBranch() Then
                fil = Doc.BPLId
            End If
            Config = ConfigCTeController.GetConfigCTe(fil)
        End If

        Return Config.BackupPath
    End Function


    ''' <summary>
    ''' Without an access key the name is built from the date, DocEntry and ObjType as
    ''' "yyyyMMdd-&lt;DocEntry&gt;-&lt;ObjType&gt;". Otherwise the access key itself is the name.
    ''' </summary>
    Private Shared Function GetFileName(ByRef Doc As RestXMLModel) As String
        If Doc.AccessKey Is Nothing OrElse String.IsNullOrEmpty(Doc.AccessKey) Then
            Return String.Format("{0}-{1}-{2}", Doc.DocDate.ToString("yyyyMMdd"), Doc.DocEntry, Doc.ObjType)
        Else
            Dim invoiceType As String = Doc.AccessKey.ToString().Substring(20, 2)
            Return Doc.AccessKey

        End If

    End Function


    ''' <summary>
    ''' Reads the two characters at zero-based index 20 of the access key. "57" gives "CTe" and any
    ''' other code gives "CTeOS". A key shorter than 22 characters makes Substring throw, which
    ''' RestoreXMLs logs as a failure for that document.
    ''' </summary>
    Private Shared Function GetModelo(ByRef Doc As RestXMLModel) As String
        If Doc.AccessKey Is Nothing OrElse String.IsNullOrEmpty(Doc.AccessKey) Then
            Return "CTe"
        Else
            Dim invoiceType As String = Doc.AccessKey.ToString().Substring(20, 2)

            If invoiceType = "57" Then
                Return "CTe"
            Else
                Return "CTeOS"
            End If
        End If

    End Function


#End Region

#End Region

End Class
End Namespace
