' Handles the destination and complement sections of a CT-e editing form built on the SAP Business
' One UI API, together with its update, cancel and lookup buttons. A key press or combo selection
' switches the update button to "Atualizar". A click in that state checks the document's last
' status and saves each section in a fixed order through its Crud class: identification, taker,
' sender, expedidor, receiver, destination, complement. It then reloads the data sources and the
' parent CT-e form and switches the caption to "OK", so the next click closes the form. All steps
' share the data sources _DsIde, _DsCompl, _DsDest and the others. Unloading the form clears these
' references.
Imports System.Xml.Serialization
Imports B1.Forms
Imports B1.Forms.Helper
Imports Norritec.CTe.Forms
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Helpers.Ext
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Util
Imports Norritec.CTe.Falha


Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Set DataSources Dest"
    ''' <summary>
    ''' Binds text items 170 to 187 to columns of the destination data source. U_locEntrega,
    ''' U_DocEntry and U_ObjType are in GetFieldsMapDest but are bound to no control here.
    ''' </summary>
    Private Sub SetDataSourceDest()
        Me.txt170.DataBind.SetBound(True, _DsDest.TableName, "U_CNPJ")
        Me.txt171.DataBind.SetBound(True, _DsDest.TableName, "U_CPF")
        Me.txt172.DataBind.SetBound(True, _DsDest.TableName, "U_IE")
        Me.txt173.DataBind.SetBound(True, _DsDest.TableName, "U_xNome")
        Me.txt174.DataBind.SetBound(True, _DsDest.TableName, "U_fone")
        Me.txt175.DataBind.SetBound(True, _DsDest.TableName, "U_ISUF")
        Me.txt176.DataBind.SetBound(True, _DsDest.TableName, "U_email")
        Me.txt177.DataBind.SetBound(True, _DsDest.TableName, "U_xLgr")
        Me.txt178.DataBind.SetBound(True, _DsDest.TableName, "U_nro")
        Me.txt179.DataBind.SetBound(True, _DsDest.TableName, "U_xCpl")
        Me.txt180.DataBind.SetBound(True, _DsDest.TableName, "U_xBairro")
        Me.txt181.DataBind.SetBound(True, _DsDest.TableName, "U_cMun")
        Me.txt182.DataBind.SetBound(True, _DsDest.TableName, "U_xMun")
        Me.txt183.DataBind.SetBound(True, _DsDest.TableName, "U_CEP")
        Me.txt184.DataBind.SetBound(True, _DsDest.TableName, "U_UF")
        Me.txt185.DataBind.SetBound(True, _DsDest.TableName, "U_cPais")
        Me.txt186.DataBind.SetBound(True, _DsDest.TableName, "U_xPais")
        Me.txt187.DataBind.SetBound(True, _DsDest.TableName, "U_CardCode")
    End Sub
#End Region

#Region "Get Fields Map Dest"
    ''' <summary>
    ''' Column list that SaveDest hands to CrudDest. Only the two link columns U_DocEntry and
    ''' U_ObjType pass True as the third argument, and U_DocEntry is the only one typed Integer.
    ''' </summary>
    Private Function GetFieldsMapDest() As List(Of Crud.[Interface].CrudUserTable.FieldType)
        Return New List(Of Crud.[Interface].CrudUserTable.FieldType) From {
             New Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_CPF", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_IE", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_fone", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_ISUF", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_email", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xLgr", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_nro", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xCpl", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xBairro", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_cMun", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xMun", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_CEP", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_UF", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_cPais", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_xPais", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_locEntrega", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_CardCode", GetType(String), False),
             New Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
             New Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

    End Function
#End Region



#Region "Load DataSources Compl"
    ''' <summary>
    ''' Creates the complement DB data source only once, then loads it with the same document
    ''' conditions as the other sections.
    ''' </summary>
    Private Sub LoadDataSourceCompl()
        If _DsCompl Is Nothing Then _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")

        ' With no identification row there is no document to link to, so the complement is left
        ' unqueried and may have no rows.
        If _DsIde.Size = 0 Then Exit Sub

        _DsCompl.Query(_ConditionsDoc)

        ' When no complement row exists yet, a blank one is inserted at index 0. It is seeded with
        ' the document's entry, object type and the current user as U_xEmi. SaveIde writes into
        ' that row and SaveCompl persists it.
        If _DsCompl.Size = 0 Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
        End If

    End Sub

#End Region

#Region "Set DataSources Compl"
    ''' <summary>
    ''' Binds no controls. In this code the complement columns are written only by
    ''' LoadDataSourceCompl and SaveIde.
    ''' </summary>
    Private Sub SetDataSourceCompl()

    End Sub
#End Region

#Region "Get Fields Map Compl"
    ''' <summary>
    ''' Column list that SaveCompl hands to CrudCompl. It uses the same two link columns as the
    ''' other sections.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of Crud.[Interface].CrudUserTable.FieldType)
        Return New List(Of Crud.[Interface].CrudUserTable.FieldType) From {
         New Crud.[Interface].CrudUserTable.FieldType("U_xCaracAd", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_xCaracSer", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_xEmi", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_origCalc", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_destCalc", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_xObs", GetType(String), False),
         New Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
         New Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
     }

    End Function
#End Region

#Region "ItemEvent"

    ''' <summary>
    ''' The application raises item events for every open form, so anything not from this form's
    ''' UniqueID is ignored at once.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID <> SBOForm.UniqueID Then Exit Sub

        If pVal.BeforeAction Then
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                ' Any key other than Tab, or any combo selection, marks the form as changed. The
                ' next update click then saves instead of closing. Tab only moves focus, so it
                ' leaves the caption alone.
                If Not pVal.CharPressed = vbKeyTab Then btnUP.SBOButton.Caption = "Atualizar"
            ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                DisposeFRM()
            End If
        Else
            ' Choose-from-list is handled after the action, once the user's selection is available
            ' in pVal.
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then ChooseFromList(FormUID, pVal, BubbleEvent)
        End If
    End Sub

#End Region

#Region "DisposeFRM"
    ''' <summary>
    ''' Drops every data source and document reference on unload. Setting the WithEvents
    ''' _Application to Nothing also detaches _Application_ItemEvent, so this closed form receives
    ''' no further events.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DsToma4 = Nothing
        _DsEnderToma = Nothing
        _DsRem = Nothing
        _DsExped = Nothing
        _DsReceb = Nothing
        _DsDest = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing

        _Application = Nothing

        ' CurrentFrmCTe is cleared only when it points to this form, so a reference to a different
        ' open form is kept.
        If Not CurrentFrmCTe Is Nothing Then
            If CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then CurrentFrmCTe = Nothing
        End If
    End Sub
#End Region

#Region "Click Items"

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
    Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then SBOForm.Close()
    End Sub

    ''' <summary>
    ''' Two-state button. "OK" means nothing is pending and the click closes the form; any other
    ''' caption runs the full save. Any exception, including a failed validation, is shown both in a
    ''' message box and on the status bar. The caption is not changed to "OK" then, so the user can
    ''' correct the data and click again.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
    Handles btnUP.et_CLICK
        Try
            If Not pVal.Action_Success Then Exit Sub

            Dim Caption As String = btnUP.SBOButton.Caption

            If Caption = "OK" Then
                btnUP.SBOForm.Close()
                Exit Sub
            End If

            ' Layout version for the status lookup. An empty U_verCte falls back to "1", and any
            ' other value is trimmed, so " 3 " becomes "3".
            Dim versao_Layout As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
            Dim LastStatus As Integer = LastStatusController.GetLastStatus(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), SBOCompany, versao_Layout)

            ' A last status of 100, 101, 102, 134, 135 or 136 blocks the update. The exception
            ' goes to the Catch before any section is saved.
            If LastStatus = 100 Or LastStatus = 101 Or LastStatus = 102 _
                         Or LastStatus = 134 Or LastStatus = 135 Or LastStatus = 136 Then

                Throw New Exception("Status não permite atualização do CT-e.")
            End If

            ' SaveIde must run first. It fills U_origCalc and U_destCalc in _DsCompl, and
            ' SaveCompl only persists those values last. The U_exped, U_receb and U_dest flags
            ' read by the later saves also come from the identification row.
            SaveIde()
            SaveToma4()
            SaveRem()
            SaveExped()
            SaveReceb()
            SaveDest()
            SaveCompl()

            ' Reloads under Freeze so the form is not redrawn control by control while the sources
            ' are requeried and rebound.
            SBOForm.Freeze(True)
            LoadDataSources()
            SetDataSources()
            SBOForm.Freeze(False)

            _FrmCte.Reload(_Doc, _DocFormType)

            btnUP.SBOButton.Caption = "OK"

            SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, , True)
        End Try

    End Sub

    ''' <summary>
    ''' When the end municipality is blank, it is taken from the destination section's municipality
    ''' code, name and UF items (txt181, txt182, txt184). The complement's calculation origin
    ''' becomes the start municipality, and its destination becomes the destination municipality
    ''' code. The identification row is then validated, unless _Config.SemValidar is set, and saved.
    ''' </summary>
    Private Sub SaveIde()
        If String.IsNullOrEmpty(_DsIde.GetValue("U_cMunFim", 0).Trim) Then
            _DsIde.SetValue("U_cMunFim", 0, txt181.Value)
            _DsIde.SetValue("U_xMunFim", 0, txt182.Value)
            _DsIde.SetValue("U_UFFim", 0, txt184.Value)

            _DsCompl.SetValue("U_origCalc", 0, _DsIde.GetValue("U_cMunIni", 0).Trim())
            _DsCompl.SetValue("U_destCalc", 0, txt181.Value)
        End If

        Dim Tomador As New Crud.CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")
        If Not _Config.SemValidar Then Tomador.Validate(_CTeVersion, "AGLCTeFrPNs")
        Tomador.Save()
    End Sub

    ''' <summary>
    ''' Taker option "4" in combo txt33 keeps a separate taker record and its address, both
    ''' validated and saved. Any other option removes both records.
    ''' </summary>
    Private Sub SaveToma4()
        If txt33.SBOComboBox.Selected.Value = "4" Then
            Dim Toma4 As New Crud.CrudToma4(_DsToma4, GetFieldsMapToma4(), SBOCompany)
            If Not _Config.SemValidar Then Toma4.Validate()
            Toma4.Save()

            Dim EnderToma As New Crud.CrudEnderToma(_DsEnderToma, GetFieldsMapEnderToma(), SBOCompany)
            If Not _Config.SemValidar Then EnderToma.Validate()
            EnderToma.Save()
        Else
            Dim Toma4 As New Crud.CrudToma4(_DsToma4, GetFieldsMapToma4(), SBOCompany)
            Toma4.Remove()

            Dim EnderToma As New Crud.CrudEnderToma(_DsEnderToma, GetFieldsMapEnderToma(), SBOCompany)
            EnderToma.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Sender option "1" in txtSRem saves the sender record, and any other value removes it.
    ''' Validation is skipped when _Config.SemValidar is set, as in the other sections.
    ''' </summary>
    Private Sub SaveRem()
        If txtSRem.SBOComboBox.Selected.Value = "1" Then
            Dim [Rem] As New Crud.CrudRem(_DsRem, GetFieldsMapRem(), SBOCompany)
            If Not _Config.SemValidar Then [Rem].Validate()
            [Rem].Save()
        Else
            Dim [Rem] As New Crud.CrudRem(_DsRem, GetFieldsMapRem(), SBOCompany)
            [Rem].Remove()
        End If
    End Sub

    ''' <summary>
    ''' The expedidor is kept only when the identification row's U_exped flag is "1". With no
    ''' identification row the flag stays False, so the record is removed.
    ''' </summary>
    Private Sub SaveExped()
        Dim IsExped As Boolean = False
        If _DsIde.Size > 0 Then IsExped = _DsIde.GetValue("U_exped", 0).Trim = "1"

        If IsExped Then
            Dim Exped As New Crud.CrudExped(_DsExped, GetFieldsMapExped(), SBOCompany)
            If Not _Config.SemValidar Then Exped.Validate()
            Exped.Save()
        Else
            Dim Exped As New Crud.CrudExped(_DsExped, GetFieldsMapExped(), SBOCompany)
            Exped.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as SaveExped, driven by the U_receb flag.
    ''' </summary>
    Private Sub SaveReceb()
        Dim IsReceb As Boolean = False
        If _DsIde.Size > 0 Then IsReceb = _DsIde.GetValue("U_receb", 0).Trim = "1"

        If IsReceb Then
            Dim Receb As New Crud.CrudReceb(_DsReceb, GetFieldsMapReceb(), SBOCompany)
            If Not _Config.SemValidar Then Receb.Validate()
            Receb.Save()
        Else
            Dim Receb As New Crud.CrudReceb(_DsReceb, GetFieldsMapReceb(), SBOCompany)
            Receb.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as SaveExped, driven by the U_dest flag and using the destination field map.
    ''' </summary>
    Private Sub SaveDest()
        Dim IsDest As Boolean = False
        If _DsIde.Size > 0 Then IsDest = _DsIde.GetValue("U_dest", 0).Trim = "1"

        If IsDest Then
            Dim Dest As New Crud.CrudDest(_DsDest, GetFieldsMapDest(), SBOCompany)
            If Not _Config.SemValidar Then Dest.Validate()
            Dest.Save()
        Else
            Dim Exped As New Crud.CrudDest(_DsDest, GetFieldsMapDest(), SBOCompany)
            Exped.Remove()
        End If
    End Sub

    ''' <summary>
    ''' The complement is never validated here. CrudCompl.SaveOrDelete itself decides whether the
    ''' row is stored or deleted.
    ''' </summary>
    Private Sub SaveCompl()
        Dim Compl As New Crud.CrudCompl(_DsCompl, GetFieldsMapCompl(), SBOCompany)
        Compl.SaveOrDelete()
    End Sub

    ''' <summary>
    ''' Each municipality button passes five text items of its own section to the municipality
    ''' lookup. For the destination (btnMDes) these are the items bound to U_cMun, U_xMun, U_UF,
    ''' U_cPais and U_xPais, in that order. The other buttons pass their section's items in the same
    ''' positions.
    ''' </summary>
    Private Sub btnMET_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
    Handles btnMET.et_CLICK

        If pVal.ActionSuccess Then OpenFrmMunicipios(txt47, txt48, txt50, txt51, txt52, Nothing)
    End Sub

    Private Sub btnMRem_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
   Handles btnMRem.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt91, txt92, txt94, txt95, txt96, Nothing)
    End Sub

    Private Sub btnMEXP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
   Handles btnMEXP.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt130, txt140, txt142, txt143, txt144, Nothing)
    End Sub

    Private Sub btnMRec_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
   Handles btnMRec.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt160, txt161, txt163, txt164, txt165, Nothing)
    End Sub

    Private Sub btnMDes_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
   Handles btnMDes.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt181, txt182, txt184, txt185, txt186, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the address lookup for the business partner code in txtPNT. It passes thirteen target
    ''' text items: txt43 to txt52, which include the five items used by btnMET, followed by txt36
    ''' to txt38.
    ''' </summary>
    Private Sub btnLTom_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
  Handles btnLTom.et_CLICK

        If pVal.ActionSuccess Then OpenFrmEndereco(txtPNT.Value, txt43, txt44, txt45, txt46, txt47, txt48, txt49, txt50, txt51, txt52, txt36, txt37, txt38)
    End Sub

    Private Sub btnLRem_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
   Handles btnLRem.et_CLICK
        ' Sender address lookup, keyed by the partner code in txtPNR, with the same argument
        ' layout as btnLTom.
        If pVal.ActionSuccess Then OpenFrmEndereco(txtPNR.Value, txt87, txt88, txt89, txt90, txt91, txt92, txt93, txt94, txt95, txt96, txt80, txt81, txt82)
    End Sub

    Private Sub btnLEXP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
 Handles btnLExp.et_CLICK
        ' Expedidor address lookup, keyed by txtPNE. Note that txt140 follows txt130 in the list,
        ' matching the items used by btnMEXP.
        If pVal.ActionSuccess Then OpenFrmEndereco(txtPNE.Value, txt126, txt127, txt128, txt129, txt130, txt140, txt141, txt142, txt143, txt144, txt120, txt121, txt122)
    End Sub
#End Region

End Class
End Namespace
