' Imports an IBPTax CSV file into a user table, one state at a time. Update asks for confirmation
' and checks the file name and header. It then deletes the existing rows for the state taken from
' the file name, turns each data line into an IBPTaxModel and stores it with Add. Add and Delete
' each open their own auto-committed direct-access session and build SQL text from named queries,
' with EscapeSql doubling single quotes in every value first. Any error in Update ends in a status
' bar message instead of being thrown.
Imports SAPbouiCOM
Imports B1.Forms.Adapters
Imports System.Windows.Forms
Imports ToSleepFramework
Imports Norritec.CTe.Controllers
Imports ToSleepFramework.Interfaces
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Controllers
Public Class IBPTaxController

    Private Sub New()

    End Sub

    Public Shared Sub Update(ByRef app As SAPbouiCOM.Application)
        Dim pb As SAPbouiCOM.ProgressBar
        Try
            Dim lClickedOption = app.MessageBox(
                        "Esta ação irá atualizar a tabela LORLEZA_IBPTax (Lei da transparência). Confirma?", 2, "Sim", "Não")

            ' MessageBox returns the 1-based index of the clicked button, so 1 is "Sim". Any other
            ' answer ends the method without a message.
            If lClickedOption = 1 Then
                Dim ofd As New SBOOpenFileDialogHelper()
                ofd.Filter = "Arquivos CSV|*.csv"

                If ofd.ShowDialog() = DialogResult.OK Then
                    If ofd.SelectedFile.IndexOf("TabelaIBPTax") = -1 Then
                        Throw New Exception("O nome do arquivo esperado deve conter o formato: TabelaIBPTaxXX99.9.x.csv Exemplo: TabelaIBPTax[UF][Ano].[Semestre].[Versão do semestre].csv")
                    End If

                    Dim lContent As String = My.Computer.FileSystem.ReadAllText(ofd.SelectedFile, System.Text.Encoding.Default)
                    ' Line endings are turned into line feeds first, so files using CR LF, LF only
                    ' or CR only are all split into one element per line.
                    Dim lLines As String() = lContent.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)

                    If lLines(0).IndexOf("codigo;ex;tipo;descricao;nacionalfederal;importadosfederal;estadual;municipal;vigenciainicio;vigenciafim;chave;versao") = -1 Then
                        Throw New Exception("O arquivo selecionado não parece conter a estrutura correta. Esperado a versão 15.1.B ou superior da tabela IBPTax.")
                    End If

                    ' If the progress bar cannot be created the import still runs, just without
                    ' progress updates, since every later use checks pb for Nothing.
                    Try
                        'Iniciando barra de processo, tratativa para problemas na utilização do componente de ProgressBar
                        pb = app.StatusBar.CreateProgressBar(String.Empty, lLines.Length - 1, False)
                    Catch
                        pb = Nothing
                    End Try
                    Dim lFi As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(ofd.SelectedFile)
                    ' "TabelaIBPTax" is 12 characters long, so characters 13 and 14 of the file
                    ' name are the state: "TabelaIBPTaxSP23.1.A.csv" gives "SP". The name check
                    ' above only requires the prefix somewhere in the name, so this relies on it
                    ' being at the start.
                    Dim lUF As String = Mid(lFi.Name, 13, 2)
                    'exclusão das taxas anteriores para o estado atual de atualização
                    Delete(lUF)

                    ' The loop starts at 1 to skip the header line. Each Add commits on its own,
                    ' so if a later Add fails, the state's old rows are already gone and only the
                    ' lines before the failure are stored.
                    For i As Integer = 1 To lLines.Length - 1
                        If pb IsNot Nothing Then
                            pb.Text = $"Lendo linha {i} de {lLines.Length - 1}. Aguarde..."
                            pb.Value += 1
                            ' DoEvents lets the client repaint the progress bar while this loop
                            ' keeps the UI thread busy.
                            System.Windows.Forms.Application.DoEvents()
                        End If

                        ' Removes any line feed that could remain in the line.
                        Dim lFields As String() = lLines(i).Replace(vbLf, "").Split(";")
                        ' Lines with fewer than 11 fields, such as the empty element left by a
                        ' trailing line break, are skipped.
                        If lFields.Length < 11 Then Continue For
                        ' Each row gets the current maximum code plus one, padded to 8 digits, so
                        ' a maximum of 41 gives "00000042". This is read again on every line
                        ' because the previous Add has already raised the maximum.
                        Dim lCode As String = (UserTableController.GetMaxCodeByDirectAccess("LORLEZA_IBPT") + 1).ToString().PadLeft(8, "0")
                        Dim lSource As String = "IBPT"
                        ' A 13th column, when present, replaces the default source "IBPT". The
                        ' description and validity columns 3, 8 and 9 are not stored.
                        If lFields.Length >= 13 Then lSource = lFields(12)

                        Dim ibpt As New IBPTaxModel With {
                            .Code = lCode,
                            .NCM_NBS = lFields(0),
                            .EX = IIf(String.IsNullOrEmpty(lFields(1)), 0, lFields(1)),
                            .TableName = lFields(2),
                            .NationalRate = lFields(4),
                            .ImportRate = lFields(5),
                            .StateRate = lFields(6),
                            .CountyRate = lFields(7),
                            .Key = lFields(10),
                            .Version = lFields(11),
                            .Source = lSource,
                            .UF = lUF
                        }
                        Add(ibpt)
                    Next

                    app.StatusBar.SetText("Registros atualizados com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    Dim lMenuUID As String = "LORLEZA_IBPT - IBPTax De Olho no Imposto"
                    SubMain.ShowUserTable(lMenuUID, app)
                End If
            End If
        Catch ex As Exception
            app.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        Finally
            Try
                If pb IsNot Nothing Then
                    pb.Stop()
                End If
                pb = Nothing
            Catch
            End Try
        End Try
    End Sub

    Public Shared Sub Add(i As IBPTaxModel)
        Dim lSessionAccess As ISessionAccess
        Try
            lSessionAccess = DirectAccessController.GetSessionAccess()
            lSessionAccess.AutoCommit = True
            lSessionAccess.Open()

            Dim lPredicate As New Predicate
            lPredicate.CommandText = String.Format(Controllers.QueryController.GetQuery("Controllers.IBPTaxController.Add.C"), EscapeSql(i.Code), EscapeSql(i.Code), EscapeSql(i.NCM_NBS), IIf(String.IsNullOrEmpty(i.EX), "0", EscapeSql(i.EX)), EscapeSql(i.TableName), EscapeSql(i.NationalRate), EscapeSql(i.ImportRate), EscapeSql(i.StateRate), EscapeSql(i.CountyRate), EscapeSql(i.Key), EscapeSql(i.Version), EscapeSql(i.Source), EscapeSql(i.UF))
            lPredicate.CommandType = Data.CommandType.Text
            lSessionAccess.Update(lPredicate)
        Catch ex As Exception
            Throw ex
        Finally
            If lSessionAccess IsNot Nothing Then
                lSessionAccess.Close()
            End If
        End Try
    End Sub

    Public Shared Sub Delete(UF As String)
        Dim lSessionAccess As ISessionAccess
        Try
            lSessionAccess = DirectAccessController.GetSessionAccess()
            lSessionAccess.AutoCommit = True
            lSessionAccess.Open()

            Dim lPredicate As New Predicate
            lPredicate.CommandText = String.Format(Controllers.QueryController.GetQuery("Controllers.IBPTaxController.Delete.D"), EscapeSql(UF))
            lPredicate.CommandType = Data.CommandType.Text

            lSessionAccess.Delete(lPredicate)
        Catch ex As Exception
            Throw ex
        Finally
            If lSessionAccess IsNot Nothing Then
                lSessionAccess.Close()
            End If
        End Try
    End Sub

    Private Shared Function EscapeSql(Value As String) As String
        If Value Is Nothing Then Return Nothing
        Return Value.Replace("'", "''")
    End Function

End Class
End Namespace
