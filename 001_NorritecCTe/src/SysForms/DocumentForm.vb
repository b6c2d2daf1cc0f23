Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Namespace SysForms
    ''' <summary>
    ''' Listens to application-wide item, form-data and menu events. For a fixed set of form types
    ''' it adds a "Gerenciar CT-e" button, keeps its caption and visibility in step with the loaded
    ''' document's model, and opens the matching CT-e form when the button is pressed.
    ''' </summary>
    Public Class DocumentForm

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below bind to it. Events arrive for every
        ''' open form, so each handler filters with ValidCTeForm first.
        ''' </summary>
        Private WithEvents _SBOApplication As SAPbouiCOM.Application
        Private _SBOCompany As SAPbobsCOM.Company

        Public Sub New(ByVal app As SAPbouiCOM.Application, ByVal conn As SAPbobsCOM.Company)
            _SBOApplication = app
            _SBOCompany = conn
        End Sub

        ''' <summary>
        ''' Acts only after successful actions. Every successful item event, whatever the form,
        ''' updates LastSoundFromSBOApplication. Form load adds the hidden button and a press on it
        ''' opens the CT-e form. Errors clear the status bar and are shown in a message box.
        ''' </summary>
        Private Sub _SBOApplication_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _SBOApplication.ItemEvent
            Try
                If pVal.ActionSuccess Then
                    LastSoundFromSBOApplication = Now
                    If ValidCTeForm(pVal.FormType) Then
                        If pVal.EventType = BoEventTypes.et_FORM_LOAD Then
                            CreateBtnCTe(_SBOApplication.Forms.Item(pVal.FormUID))
                        ElseIf pVal.EventType = BoEventTypes.et_ITEM_PRESSED Then
                            If pVal.ItemUID = "btnCteLorleza" Then
                                OpenFrmCTe(_SBOApplication.Forms.Item(pVal.FormUID))
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                _SBOApplication.StatusBar.SetText(String.Empty, BoMessageTime.bmt_Short)
                _SBOApplication.MessageBox(("Erro - CT-e:" & System.Environment.NewLine & ex.Message))
            End Try
        End Sub

        Private Sub CreateBtnCTe(ByRef oForm As SAPbouiCOM.Form)
            If Not BtnCteLorlezaExists(oForm) Then
                ' Item "2" is the anchor for the new button: the button is placed 6 pixels to its
                ' right, is 30 pixels wider, and shares its top, height and panes.
                Dim btn As SAPbouiCOM.Item = oForm.Items.Item("2")
                With oForm.Items
                    Dim newbtn As SAPbouiCOM.Item = .Add("btnCteLorleza", BoFormItemTypes.it_BUTTON)
                    ' Clicking the button therefore does not change the form mode.
                    newbtn.AffectsFormMode = False
                    ' Starts hidden; ValidateBtnCTe decides whether it shows once document data is
                    ' loaded.
                    newbtn.Visible = False
                    newbtn.Width = btn.Width + 30
                    newbtn.Top = btn.Top
                    newbtn.Left = btn.Left + btn.Width + 6
                    newbtn.Height = btn.Height
                    newbtn.FromPane = btn.FromPane
                    newbtn.ToPane = btn.ToPane

                    Dim specific As SAPbouiCOM.Button = newbtn.Specific
                    specific.Caption = "Gerenciar CT-e"
                    specific.Type = BoButtonTypes.bt_Caption
                End With
            End If
        End Sub

        ''' <summary>
        ''' Tests for the button by looking it up and catching the failure; any exception from the
        ''' lookup counts as absent.
        ''' </summary>
        Private Function BtnCteLorlezaExists(ByRef oForm As SAPbouiCOM.Form) As Boolean
            Try
                Dim temp = oForm.Items.Item("btnCteLorleza")
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Disables the button while it works, and the Finally block re-enables it whether or not
        ''' an error occurs. The inner Catch rethrows, so errors reach the item event handler's
        ''' message box.
        ''' </summary>
        Private Sub OpenFrmCTe(ByRef oForm As SAPbouiCOM.Form)
            Try
                Try
                    oForm.Items.Item("btnCteLorleza").Enabled = False
                    _SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)

                    ' Series and document number come from items 86 and 7. Together with the
                    ' object type they resolve the DocEntry used to load the document.
                    Dim oCombo As SAPbouiCOM.ComboBox = oForm.Items.Item(86).Specific
                    Dim oDocNum As SAPbouiCOM.EditText = oForm.Items.Item(7).Specific

                    Dim ObjType = DocumentController.GetTypeDocument(oForm.Type)
                    Dim tSerie As String = oCombo.Selected.Value
                    If String.IsNullOrEmpty(tSerie) Then Throw New Exception("Série do documento não encontrado.")
                    Dim tDocNum As String = oDocNum.Value
                    If String.IsNullOrEmpty(tDocNum) Then Throw New Exception("Número do documento não encontrado.")

                    Dim DocEntry = DocumentController.GetDocEntry(ObjType, tSerie, tDocNum)

                    Dim oDocuments As Documents = _SBOCompany.GetBusinessObject(ObjType)

                    If oDocuments.GetByKey(DocEntry) Then
                        Dim model As String = ""
                        ' The model is read from the "Model" column of the form's first data
                        ' source and mapped through GetNfmCode.
                        Dim strModel As String = oForm.DataSources.DBDataSources.Item(0).GetValue("Model", 0).Trim
                        model = DocumentController.GetNfmCode(strModel.Trim)
                        Dim objCode = CInt(oDocuments.DocObjectCode)
                        Dim isCan = IsFormCancel(oForm.Type, oDocuments.SequenceCode, GetCancelStatus(oDocuments))
                        ' Documents judged cancellations open the cancellation form with the
                        ' model. Otherwise a document with saved CT-e data opens the
                        ' identification form for its model, with "57" and any other value taking
                        ' different forms.
                        If isCan Then
                            Dim frmCan As New Forms.LORLEZACanCTe
                            frmCan.Show(oDocuments, model)
                        Else
                            If CTeDataExists(DocEntry, objCode) Then
                                If model = "57" Then
                                    Dim frmCTe As New Forms.LORLEZAFrmCTeIde
                                    frmCTe.Show(oDocuments, oForm.Type)
                                Else
                                    Dim frmCTe As New Forms.LORLEZAFrmCTeOSIde
                                    frmCTe.Show(oDocuments, oForm.Type)
                                End If
                            Else
                                ' Only when no CT-e data is saved yet does a series code of -2
                                ' matter. It opens AGLCTeExt, which receives the system form
                                ' itself instead of its type.
                                If oDocuments.SequenceCode = -2 Then
                                    Dim fm As New Forms.AGLCTeExt
                                    fm.Show(oForm, oDocuments)
                                Else
                                    If model = "57" Then
                                        Dim frmCTe As New Forms.LORLEZAFrmCTeIde
                                        frmCTe.Show(oDocuments, oForm.Type)
                                    Else
                                        Dim frmCTe As New Forms.LORLEZAFrmCTeOSIde
                                        frmCTe.Show(oDocuments, oForm.Type)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Throw New Exception("Documento não encontrado para emissão de CT-e.")
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            Finally
                oForm.Items.Item("btnCteLorleza").Enabled = True
            End Try
        End Sub

        Private Function CTeDataExists(ByVal DocEntry As String, ByVal ObjType As Integer) As Boolean
            Return DocumentController.ExistsCTeData(DocEntry, ObjType)
        End Function

        ''' <summary>
        ''' On a successful data load in one of the accepted form types, the button's caption and
        ''' visibility are refreshed for the newly loaded record.
        ''' </summary>
        Private Sub _SBOApplication_FormDataEvent(ByRef BusinessObjectInfo As BusinessObjectInfo, ByRef BubbleEvent As Boolean) Handles _SBOApplication.FormDataEvent
            If BusinessObjectInfo.ActionSuccess Then
                If BusinessObjectInfo.EventType = BoEventTypes.et_FORM_DATA_LOAD Then
                    If ValidCTeForm(BusinessObjectInfo.FormTypeEx) Then
                        ValidateBtnCTe(_SBOApplication.Forms.Item(BusinessObjectInfo.FormUID))
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' After menus "1281" and "1282" run, the active form is re-validated. Any failure here is
        ''' ignored silently.
        ''' </summary>
        Private Sub _SBOApplication_MenuEvent(ByRef pVal As MenuEvent, ByRef BubbleEvent As Boolean) Handles _SBOApplication.MenuEvent
            If Not pVal.BeforeAction Then
                If pVal.MenuUID = "1281" Or pVal.MenuUID = "1282" Then
                    Try
                        If ValidCTeForm(_SBOApplication.Forms.ActiveForm.Type) Then
                            ValidateBtnCTe(_SBOApplication.Forms.ActiveForm)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Creates the button if it is missing, then reads SeqCode, CANCELED, DocEntry, ObjType and
        ''' Model from the form's first data source. An empty SeqCode becomes "0" so CInt does not
        ''' fail. CancelStatus becomes 2 only when CANCELED is "C"; a failed read leaves it at 0.
        ''' </summary>
        Private Sub ValidateBtnCTe(ByRef oForm As SAPbouiCOM.Form)
            Try
                CreateBtnCTe(oForm)
                Dim SeqCode As String = oForm.DataSources.DBDataSources.Item(0).GetValue("SeqCode", 0).Trim
                If String.IsNullOrEmpty(SeqCode) Then SeqCode = "0"
                Dim CancelStatus As String = CStr(0)
                Try
                    If oForm.DataSources.DBDataSources.Item(0).GetValue("CANCELED", 0).Trim = "C" Then CancelStatus = CStr(2)
                Catch ex As Exception

                End Try

                Dim DocEntry As String = oForm.DataSources.DBDataSources.Item(0).GetValue("DocEntry", 0).Trim
                Dim ObjType As String = oForm.DataSources.DBDataSources.Item(0).GetValue("ObjType", 0).Trim
                Dim model As String = ""
                ' For cancellations, the model comes from the base document. For example, form
                ' type 180 with SeqCode 1 and not cancelled gives IsFormCancel True, so
                ' GetNfmCodeBaseDoc supplies the model.
                Dim IsCancel = IsFormCancel(oForm.Type, CInt(SeqCode), CInt(CancelStatus))
                If IsCancel Then
                    model = DocumentController.GetNfmCodeBaseDoc(CInt(DocEntry), CInt(ObjType))
                Else
                    Dim strModel As String = oForm.DataSources.DBDataSources.Item(0).GetValue("Model", 0).Trim
                    model = DocumentController.GetNfmCode(strModel.Trim)
                End If

                ' The button is shown only for model "57" or "67". Model "67" gets the "CT-e OS"
                ' caption; every other model gets the plain caption.
                Dim exists As Boolean = IIf(model = "57" OrElse model = "67", True, False)

                Dim btn As SAPbouiCOM.Item = oForm.Items.Item("btnCteLorleza")
                If model = "67" Then
                    btn.Specific.Caption = "Gerenciar CT-e OS"
                Else
                    btn.Specific.Caption = "Gerenciar CT-e"
                End If
                btn.Visible = exists
                Try
                    ' When the button applies, the document is not a cancellation, and either the
                    ' series code is not "-2" or CT-e data is already saved, an open CurrentFrmCTe
                    ' is reloaded with this document and shown. Otherwise it is hidden. Errors
                    ' inside this block are swallowed.
                    If exists And Not IsCancel And (SeqCode <> "-2" Or CTeDataExists(DocEntry, CInt(ObjType))) Then
                        If CurrentFrmCTe IsNot Nothing Then
                            Dim oDocuments As Documents = _SBOCompany.GetBusinessObject(Integer.Parse(ObjType))
                            If (oDocuments.GetByKey(DocEntry)) Then
                                CurrentFrmCTe.Reload(oDocuments, oForm.Type)
                                CurrentFrmCTe.Visible = True
                                oForm.Visible = True
                            End If
                        End If
                    Else
                        If CurrentFrmCTe IsNot Nothing Then
                            CurrentFrmCTe.Visible = False
                            oForm.Visible = True
                        End If
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception
                _SBOApplication.StatusBar.SetText(String.Empty, BoMessageTime.bmt_Short)
                _SBOApplication.MessageBox(("Erro - CT-e:" & System.Environment.NewLine & ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Accepts exactly eleven form types, compared as strings; every other value returns False.
        ''' </summary>
        Private Function ValidCTeForm(ByVal FormType As String) As Boolean
            If FormType = "140" Then
                Return True
            ElseIf FormType = "133" Then
                Return True
            ElseIf FormType = "60090" Then
                Return True
            ElseIf FormType = "180" Then
                Return True
            ElseIf FormType = "179" Then
                Return True
            ElseIf FormType = "60091" Then
                Return True
            ElseIf FormType = "143" Then
                Return True
            ElseIf FormType = "182" Then
                Return True
            ElseIf FormType = "141" Then
                Return True
            ElseIf FormType = "181" Then
                Return True
            ElseIf FormType = "60092" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' A CancelStatus of 2 returns True whatever the other arguments. Otherwise the result is
        ''' True only when SeqCode is 1 and the form type is 180, 179, 182 or 181. For example,
        ''' (180, 1, 0) gives True, while (180, 0, 0) and (133, 1, 0) give False.
        ''' </summary>
        Public Shared Function IsFormCancel(ByVal FormType As Integer, ByVal SeqCode As Integer, ByVal CancelStatus As Integer) As Boolean
            If CancelStatus = 2 Then
                Return True
            End If
            If SeqCode = 1 Then
                If FormType = 140 Then
                    Return False
                ElseIf FormType = 133 Then
                    Return False
                ElseIf FormType = 60090 Then
                    Return False
                ElseIf FormType = 180 Then
                    Return True
                ElseIf FormType = 179 Then
                    Return True
                ElseIf FormType = 60091 Then
                    Return False
                ElseIf FormType = 143 Then
                    Return False
                ElseIf FormType = 182 Then
                    Return True
                ElseIf FormType = 141 Then
                    Return False
                ElseIf FormType = 181 Then
                    Return True
                ElseIf FormType = 60092 Then
                    Return False
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Applies the same form-type table as the overload above, without the series or cancel
        ''' checks: 180, 179, 182 and 181 give True and every other value gives False.
        ''' </summary>
        Public Shared Function IsFormCancel(ByVal FormType As Integer) As Boolean
            If FormType = 140 Then
                Return False
            ElseIf FormType = 133 Then
                Return False
            ElseIf FormType = 60090 Then
                Return False
            ElseIf FormType = 180 Then
                Return True
            ElseIf FormType = 179 Then
                Return True
            ElseIf FormType = 60091 Then
                Return False
            ElseIf FormType = 143 Then
                Return False
            ElseIf FormType = 182 Then
                Return True
            ElseIf FormType = 141 Then
                Return False
            ElseIf FormType = 181 Then
                Return True
            ElseIf FormType = 60092 Then
                Return False
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns True for form types 180, 179, 143, 141 and 60092, and False for every other
        ''' value.
        ''' </summary>
        Public Shared Function IsFormIn(ByVal FormType As Integer) As Boolean
            If FormType = 140 Then
                Return False
            ElseIf FormType = 133 Then
                Return False
            ElseIf FormType = 60090 Then
                Return False
            ElseIf FormType = 180 Then
                Return True
            ElseIf FormType = 179 Then
                Return True
            ElseIf FormType = 60091 Then
                Return False
            ElseIf FormType = 143 Then
                Return True
            ElseIf FormType = 182 Then
                Return False
            ElseIf FormType = 141 Then
                Return True
            ElseIf FormType = 181 Then
                Return False
            ElseIf FormType = 60092 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the document's CancelStatus as an integer. If reading it throws, the result is
        ''' 1, which IsFormCancel does not treat as the cancelling value 2.
        ''' </summary>
        Public Shared Function GetCancelStatus(ByRef doc As Documents) As Integer
            Try
                Return doc.CancelStatus
            Catch ex As Exception
                Return 1
            End Try
        End Function
    End Class

End Namespace
