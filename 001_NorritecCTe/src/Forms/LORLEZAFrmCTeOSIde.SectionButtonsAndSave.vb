' Handles the buttons, the save flow and the helper routines of the CT-e OS identification form.
' An application-level item event marks the form as edited by setting the update button caption to
' "Atualizar" on key presses and combo selections. Each section button then refuses to open its
' sub-form until the identification exists and a save has reset that caption. Saving checks the
' last status and the version rules, writes the identification (building its access key) and the
' complement row, reloads the data sources and sets the caption back to "OK". The send, e-mail and
' XML helpers pick a v400 or v300 sender from U_verCte, and service components are merged by
' description before they are stored.
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities.Models
Imports Norritec.CTe.Fields
Imports Norritec.CTe.Helpers
Imports B1.Forms
Imports Norritec.CTe.Models
Imports System.Xml
Imports System.IO.Compression
Imports System.Collections.Generic
Imports System.Linq
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.SEFAZInterfaces


Namespace Forms
    Partial Public Class LORLEZAFrmCTeOSIde
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Prepares the complement data source so SaveCompl always has row 0 to work on. The
        ''' DBDataSource is added to the form only once and reused afterwards. Nothing is queried
        ''' when the identification data source has no rows.
        ''' </summary>
        Private Sub LoadDataSourceCompl()
            'ide
            If _DsCompl Is Nothing Then _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
            If _DsIde.Size = 0 Then Exit Sub
            ' Loads the complement row of the current document using the same conditions as the
            ' identification.
            _DsCompl.Query(_ConditionsDoc)
            ' When no complement exists yet, a blank row is seeded with the document keys and the
            ' current company user name as U_xEmi, so a later save links it to this document.
            If _DsCompl.Size = 0 Then
                _DsCompl.InsertRecord(0)
                _DsCompl.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
            End If
        End Sub

        Private Sub SetDataSourceCompl()
            'ide
            Me.txt55.DataBind.SetBound(True, _DsCompl.TableName, "U_xEmi")
        End Sub

        ''' <summary>
        ''' Lists the complement columns the CRUD helper reads from _DsCompl. Only U_DocEntry and
        ''' U_ObjType pass True as the third argument.
        ''' </summary>
        Private Function GetFieldsMapCompl() As List(Of CrudUserTable.FieldType)

            Dim fields As New List(Of CrudUserTable.FieldType)

            fields.Add(New CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xEmi", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_origCalc", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_destCalc", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return fields

        End Function

        ''' <summary>
        ''' Declared WithEvents so _Application_ItemEvent receives every application item event;
        ''' DisposeFRM sets it to Nothing, which stops the handler.
        ''' </summary>
        Private WithEvents _Application As SAPbouiCOM.Application

        Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            ' Events for every open form arrive here, so only those whose FormUID matches this
            ' form are handled.
            If FormUID = SBOForm.UniqueID Then
                If pVal.BeforeAction = True Then
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                        ' Any key other than Tab, and any combo selection, counts as an edit. The
                        ' caption change blocks the section buttons until the user saves again.
                        If pVal.CharPressed <> vbKeyTab Then
                            Me.btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                        ' Drops the form's references when it is unloading, before the close
                        ' completes.
                        Me.DisposeFRM()
                    End If

                Else
                    ' Choose-from-list results are applied only in the after-action phase, once
                    ' the selection is known.
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                        Me.ChooseFromList(FormUID, pVal, BubbleEvent)
                    End If
                End If

            End If
        End Sub

        Private Sub DisposeFRM()
            _Doc = Nothing
            _DsIde = Nothing
            _DsCompl = Nothing
            _ConditionsDoc = Nothing
            _DtEventos = Nothing
            _Application = Nothing

            ' The shared CurrentFrmCTe is cleared only when it still points at this form, so
            ' closing one form does not unregister another open CT-e form.
            If Not SubMain.CurrentFrmCTe Is Nothing Then
                If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                    SubMain.CurrentFrmCTe = Nothing
                End If
            End If
        End Sub

        Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            ' Closing waits for the after-action phase with ActionSuccess set.
            If pVal.ActionSuccess = True Then
                Me.SBOForm.Close()
            End If
        End Sub

        Private Sub btnDadComp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDadComp.et_CLICK
            ' The same guard opens every section button below: there must be a saved
            ' identification (existeIde) and no unsaved edit (caption "Atualizar"). The guard runs
            ' before the phase test, so it applies to both the before and the after events.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            ' The sub-form opens only in the after-action phase and receives this form, the
            ' document and its form type.
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOsFrDadCom
                _Form.Show(Me, _Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnParNeg_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnParNeg.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOsFrPNs
                _Form.Show(Me, _Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnServImp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnServImp.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOsFrSerImp
                _Form.Show(Me, _Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnFinEmi_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnFinEmi.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOSFrFiEmSCA
                _Form.Show(Me, _Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnCCe_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCCe.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOsFrCCe
                _Form.Show(Me, _Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnAutori_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAutori.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            If pVal.BeforeAction = False Then
                Dim _Form As New AGLCTeOSFrAutori
                ' Unlike the other section forms, the authorization form is not given this form as
                ' its parent.
                _Form.Show(_Doc, _DocFormType)
            End If
        End Sub

        Private Sub btnModal_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnModal.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            ' An empty U_verCte is treated as version "1". The trimmed value is passed on to the
            ' modal form.
            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
            Dim modal As String = _DsIde.GetValue("U_modal", 0).Trim
            ' The modal form opens only when U_modal is exactly "01"; for any other value the
            ' click does nothing.
            If modal = "01" Then
                If pVal.BeforeAction = False Then
                    Dim _Form As New AGLCTeOsFrModal
                    _Form.Show(_Doc, _DocFormType, verCte)
                End If
            End If
        End Sub

        Private Sub btnCont_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCont.et_CLICK
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then
                SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                Exit Sub
            End If
            Dim cct As String = _DsIde.GetValue("U_cCT", 0).Trim
            ' The string U_tpEmis is compared numerically with 5, so only that value opens the
            ' contingency form.
            If _DsIde.GetValue("U_tpEmis", 0).Trim = 5 Then
                If pVal.BeforeAction = False Then
                    Dim _Form As New AGLCTeContOS
                    _Form.Show(Me, _Doc, _DocFormType)
                End If
            End If
        End Sub

        Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                If pVal.Action_Success Then
                    ' After a successful save the caption reads "OK", and a second click just
                    ' closes the form.
                    If btnUP.SBOButton.Caption = "OK" Then
                        btnUP.SBOForm.Close()
                    Else
                        Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                        Dim DocEntry As Integer = _Doc.DocEntry
                        Dim ObjType As Integer = _Doc.DocObjectCodeEx
                        Dim cStat As Integer = Norritec.CTe.Controllers.LastStatusController.GetLastStatusOS(DocEntry, ObjType, SBOCompany, verCte)
                        ' The last stored status of the document is checked first. Any of these
                        ' six codes blocks the update, and because of the throw nothing is saved.
                        If cStat = 100 Or cStat = 101 Or cStat = 102 Or cStat = 134 Or cStat = 135 Or cStat = 136 Then
                            Throw New Exception("Status não permite atualização do CT-e OS.")
                        End If

                        ' With version "1", including an empty U_verCte, a U_tpCTe of "3" is
                        ' rejected before saving.
                        If verCte = "1" And _DsIde.GetValue("U_tpCTe", 0).Trim = "3" Then
                            Throw New Exception("Tipo CT-e OS Substituto deixa de existir na Versão 3.00.")
                        End If

                        ' The identification is saved before the complement. SaveIde also fills
                        ' cCT, cDV and the access key and sets existeIde.
                        Me.SaveIde()
                        Me.SaveCompl()

                        ' The data sources are reloaded with the form frozen, so the values
                        ' written during the save show up without repeated redraws.
                        Me.SBOForm.Freeze(True)
                        Me.LoadDataSources()
                        Me.SetDataSources()
                        Me.SBOForm.Freeze(False)
                        Me.BtnModalVisible()

                        ' Resetting the caption to "OK" re-enables the section buttons until the
                        ' next edit.
                        Me.btnUP.SBOButton.Caption = "OK"
                        Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                    End If
                End If
            Catch ex As Exception
                ' Every failure, whether a status check, validation or save, is shown both in a
                ' message box and on the status bar.
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
            End Try
        End Sub

        Private Sub SaveIde()
            ' A missing U_cCT gets a new random eight-character code, which is also written back
            ' so later saves reuse it.
            Dim cCT As String = _DsIde.GetValue("U_cCT", 0).Trim
            If String.IsNullOrEmpty(cCT) Then
                cCT = GetRandomAccessKeyPassword()
                _DsIde.SetValue("U_cCT", 0, cCT)
            End If
            Dim cUF As String = _DsIde.GetValue("U_cUF", 0).Trim
            ' U_dEmi is read as yyyyMMdd: characters 1–4, 5–6 and 7–8 are joined into a parseable
            ' date and reformatted as yyMM, giving the two-digit year followed by the two-digit
            ' month. A value in another layout makes Date.Parse throw, and the save is aborted.
            Dim dEmi As String = Date.Parse(String.Format("{0}-{1}-{2}", Mid(_DsIde.GetValue("U_dEmi", 0).Trim, 1, 4), Mid(_DsIde.GetValue("U_dEmi", 0).Trim, 5, 2), Mid(_DsIde.GetValue("U_dEmi", 0).Trim, 7, 2))).ToString("yyMM")
            Dim [mOD] As String = _DsIde.GetValue("U_mod", 0).Trim
            Dim Serie As String = _DsIde.GetValue("U_serie", 0).Trim
            Dim nCT As String = _DsIde.GetValue("U_nCT", 0).Trim
            Dim tpEmis As String = _DsIde.GetValue("U_tpEmis", 0).Trim
            ' cDV starts empty, and whatever GetCTeAccessKey leaves in it is stored as U_cDV next
            ' to the returned key.
            Dim cDV As String = String.Empty
            Dim chCte As String = AccessKeyController.GetCTeAccessKey(cUF, dEmi, _Config.Issuer.CNPJ, [mOD], Serie, nCT, tpEmis, cCT, cDV)
            _DsIde.SetValue("U_cDV", 0, cDV)
            _DsIde.SetValue("U_chCte", 0, chCte)
            ' U_toma is overwritten with "4" on every save.
            _DsIde.SetValue("U_toma", 0, "4")

            Dim ide As New Norritec.CTe.Entities.Crud.CrudIde(_DsIde, Me.GetFieldsMapIde, SBOCompany, "")
            ' Validation against the form's CT-e version runs unless the SemValidar setting is on.
            ' Either way Save follows.
            If _Config.SemValidar = False Then
                ide.Validate(Me._CTeVersion, "LORLEZAFrmCTeOSIde")
            End If
            ide.Save()

            existeIde = True
        End Sub

        Private Sub SaveCompl()
            ' SaveOrDelete gets the single complement row prepared by LoadDataSourceCompl.
            Dim dsCrud As New Norritec.CTe.Entities.Crud.CrudCompl(_DsCompl, Me.GetFieldsMapCompl, SBOCompany)
            dsCrud.SaveOrDelete()
        End Sub

        Private WithEvents _ZoomImp As ZoomHelper

        Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
            Try
                Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
                ' The item event is cast to the choose-from-list event interface to reach the
                ' selection.
                oCFLEvento = pVal
                Dim CFL As SAPbouiCOM.ChooseFromList
                CFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
                Dim DV As SAPbouiCOM.DataTable
                If oCFLEvento.SelectedObjects Is Nothing Then
                    Exit Sub
                Else
                    DV = oCFLEvento.SelectedObjects
                    ' Only the first column of the first selected row is used. It is written into
                    ' the edit text whose UID raised the event. Errors are swallowed, so a failed
                    ' choose-from-list leaves the field unchanged.
                    Dim value As String = DV.GetValue(0, 0)

                    Dim btn As SAPbouiCOM.EditText = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                    btn.Value = value
                End If
            Catch
            End Try
        End Sub

        Private Function GetRandomAccessKeyPassword() As String
            Dim randomBytes(3) As Byte
            Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                rng.GetBytes(randomBytes)
            End Using
            ' The four random bytes form an unsigned integer, which is reduced modulo 9999999 to
            ' 0–9999998. The decimal text is padded on the right with zeros to eight characters
            ' and cut to eight. For example 12345 gives "12345000" and 9999998 gives "99999980".
            Return Mid((BitConverter.ToUInt32(randomBytes, 0) Mod 9999999UI).ToString.PadRight(8, "0"), 1, 8)
        End Function

        Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
            Try
                Dim mnu As SAPbouiCOM.Menus
                Dim mnuItem As SAPbouiCOM.MenuItem

                mnuItem = _Application.Menus.Item("1280")
                mnu = mnuItem.SubMenus

                'If the menu already exists this code will fail
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)


                ' Prefixing the form UID keeps the menu ID distinct for each open form.
                Dim NewUniqueID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
                ' The entry is added under menu "1280" only in the before phase of a right-click
                ' on the referenced item. Any other context-menu event removes it, so it never
                ' lingers on other items.
                If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                    oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                    oCreationPackage.UniqueID = NewUniqueID
                    oCreationPackage.String = Descricao
                    oCreationPackage.Enabled = True
                    mnu.AddEx(oCreationPackage)
                Else
                    _Application.Menus.RemoveEx(NewUniqueID)
                End If
            Catch
                'Nothing to do
            End Try
        End Sub

        Private Function EnviarCte()

            ' Version "2" selects the v400 sender and every other value selects v300. An empty
            ' U_verCte counts as "1", and the comparison with 2 is numeric.
            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

            If verCte = 2 Then
                Dim enviador As New enviadorCTeOSv400(_Doc, verCte, Nothing)
                enviador.enviCTeSefaz(True)
            Else
                Dim enviador As New enviadorCTeOSv300(_Doc, verCte, Nothing)
                enviador.enviCTeSefaz(True)
            End If
        End Function

        Private Function EnviarCteEmail()

            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

            ' The first selected grid row is taken in row order and mapped to its data-table
            ' index, so sorting the grid does not change which event Code is read.
            Dim indexLinha As Integer = _GridEventos.GetDataTableRowIndex(_GridEventos.Rows.SelectedRows.Item(0, SAPbouiCOM.BoOrderType.ot_RowOrder))
            Dim Code As String = _DtEventos.GetValue("Code", indexLinha).ToString.Trim

            If verCte = 2 Then
                enviadorCTeOSv400.envCTeEmail(Code, _Config)
            Else
                enviadorCTeOSv300.envCTeEmail(Code, _Config)
            End If
        End Function

        Private Function SaveXmlCte()

            ' Follows the same version choice and the same sender call as EnviarCte.
            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
            If verCte = 2 Then
                Dim enviador As New enviadorCTeOSv400(_Doc, verCte, Nothing)
                enviador.enviCTeSefaz(True)
            Else
                Dim enviador As New enviadorCTeOSv300(_Doc, verCte, Nothing)
                enviador.enviCTeSefaz(True)
            End If

        End Function

        ''' <summary>
        ''' Merges the service components by description, then stores each merged one unless a
        ''' component with that name already exists for the document.
        ''' </summary>
        Private Sub AddServicesComponents()
            Dim components As List(Of ComponenteServico) = GetServiceComponents()

            If components.Count > 0 Then
                Dim uniqueComps As New List(Of ComponenteServico)

                ' For each component, a matching description in uniqueComps gets its value added;
                ' otherwise a copy is appended. For example two "Frete" entries of 10 and 5 become
                ' one "Frete" of 15.
                For Each item In components
                    Dim exists As Boolean = False
                    For Each uniqueItem In uniqueComps
                        If uniqueItem.Descricao = item.Descricao Then
                            uniqueItem.Valor += item.Valor
                            exists = True
                        End If
                    Next
                    If Not exists Then
                        Dim uniqueItem As New ComponenteServico
                        uniqueItem.Descricao = item.Descricao
                        uniqueItem.Valor = item.Valor
                        uniqueComps.Add(uniqueItem)
                    End If
                Next

                Dim _DsComponentes As SAPbouiCOM.DBDataSource = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")
                For i As Integer = 0 To uniqueComps.Count - 1
                    ' Grouping uses the full description, but the existence check and the stored
                    ' U_xNome use only its first 15 characters.
                    If Not Me.ServiceComponentExists(_Doc.DocEntry, _Doc.DocObjectCodeEx, Mid(uniqueComps(i).Descricao, 1, 15)) Then
                        ' The data source is cleared and row 0 re-created for each component, so
                        ' each save writes one fresh record.
                        _DsComponentes.Clear()
                        If _DsComponentes.Size = 0 Then
                            _DsComponentes.InsertRecord(0)
                        End If
                        _DsComponentes.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                        _DsComponentes.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                        _DsComponentes.SetValue("U_xNome", 0, Mid(uniqueComps(i).Descricao, 1, 15))
                        ' The value is formatted with the current culture and then stripped of "."
                        ' and has "," turned into ".". Under a culture with "." grouping and ","
                        ' decimals, 1234.5 becomes "1.234,50" and then "1234.50".
                        _DsComponentes.SetValue("U_vComp", 0, uniqueComps(i).Valor.ToString("n").Replace(".", "").Replace(",", "."))
                        ' U_nComp is the 1-based position in the merged list. Components skipped
                        ' as existing still take up their number.
                        _DsComponentes.SetValue("U_nComp", 0, i + 1)

                        Dim _Comp As New Norritec.CTe.Entities.Crud.CrudComp(_DsComponentes, AGLCTeComp.GetFieldsMapComp, SBOCompany)
                        _Comp.Validate()
                        _Comp.Save()
                    End If
                Next
            End If
        End Sub

        Private Function ServiceComponentExists(DocEntry As Integer, ObjType As String, XNome As String) As Boolean
            ' The stored query text is filled with DocEntry, ObjType and the name in placeholders
            ' 0–2. Single quotes are doubled so they stay inside SQL string literals.
            Dim query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.ServiceComponentExists.R"), DocEntry, Replace(ObjType, "'", "''"), Replace(XNome, "'", "''"))
            Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(query)
            ' Any returned row means the component already exists.
            Return Not rs.EoF
        End Function


    End Class
End Namespace
