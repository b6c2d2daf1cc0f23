' Drives an SAP Business One add-on form that edits CT-e OS taker data: tax IDs, name, contact and
' address. This data lives in user tables keyed by a document's DocEntry and object code. Show or
' Reload takes a Documents object, reads the configuration for its branch, queries the
' identification, taker, taker-address and delivery-location tables filtered on that document, and
' binds the form's fields to them. The taker can be filled from a partner chosen in a
' choose-from-list, from the document's own tax and ship-to data, or from zoom lists of partner
' addresses and municipalities that write back into the bound fields. The update button saves
' through the Crud classes unless the last CT-e status forbids it, then reloads the sources and
' asks the calling form to reload. Its caption is "Atualizar" after edits and "OK" after a save,
' and clicking it on "OK" closes the form.
Imports System.Collections.Generic
Imports System.Linq
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports B1.Forms.Adapters

Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Enums
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports Norritec.CTe.Extensions

Namespace Forms
    Partial Public Class AGLCTeOsFrPNs : Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Configuration for the document's branch, reloaded on every Show and Reload. SemValidar
        ''' skips validation on save. TelefonePN and EndPadraoPN decide the phone format and which
        ''' default address is used when a partner is loaded.
        ''' </summary>
        Private _Config As ConfigCTeModel
        ''' <summary>
        ''' CT-e version used when validating the identification record. It is set twice during
        ''' loading, and the value read for the document in SetDataSourceIde is the one that
        ''' remains.
        ''' </summary>
        Private _CTeVersion As enCTeVersion
        ''' <summary>
        ''' Document whose CT-e records are edited. Its DocEntry and DocObjectCodeEx are the keys
        ''' for every query and for every new row inserted.
        ''' </summary>
        Private _Doc As Documents
        ''' <summary>
        ''' Form type of the document, kept only to hand back to the calling form's Reload after a
        ''' save.
        ''' </summary>
        Private _DocFormType As Integer
        ''' <summary>
        ''' Calling CT-e OS form. It is told to reload after a successful update so that it shows
        ''' the saved data.
        ''' </summary>
        Private _FrmCteOS As LORLEZAFrmCTeOSIde
        ''' <summary>
        ''' Cached filter on U_DocEntry and U_ObjType, built by GetConditionsDoc. Reload and
        ''' DisposeFRM set it to Nothing so that it is rebuilt for the next document.
        ''' </summary>
        Private _ConditionsDoc As SAPbouiCOM.Conditions
        ''' <summary>
        ''' One data source per user table. Each is created once per form and re-queried on every
        ''' load, so item bindings made against its TableName stay valid across reloads.
        ''' </summary>
        Private _DsIde As DBDataSource
        Private _DsToma4 As DBDataSource
        Private _DsEnderToma As DBDataSource
        Private _DsLocEnt As DBDataSource
        ''' <summary>
        ''' Assigned in Show. Because the field is WithEvents, the ItemEvent handler runs only while
        ''' it holds the application, and DisposeFRM setting it to Nothing disconnects the handler.
        ''' </summary>
        Private WithEvents _Application As SAPbouiCOM.Application
        ''' <summary>
        ''' Guard read by ChooseFromList. It is False while LoadDocEnder runs, so a choose-from-list
        ''' event arriving then only writes the code and does not reload the partner over the
        ''' document data.
        ''' </summary>
        Private _carregarPn As Boolean = True

#Region "Métodos públicos"

        Public Sub New()
            MyBase.New()

            Call InitializeComponent()

        End Sub

        Public ReadOnly Property Config As ConfigCTeModel
            Get
                Return _Config
            End Get
        End Property

        ''' <summary>
        ''' Exposes the current document. This is the same reference held in _Doc, which DisposeFRM
        ''' sets to Nothing on unload.
        ''' </summary>
        Public ReadOnly Property DocPublic() As Documents
            Get
                DocPublic = _Doc
            End Get
        End Property

        ''' <summary>
        ''' Opens the form for a document. The form is frozen while sources are created, queried and
        ''' bound, and while the combo values and the partner choose-from-list are added for the
        ''' first time. Any exception is shown on the status bar instead of being raised to the
        ''' caller.
        ''' </summary>
        Public Shadows Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                MyBase.Show()

                SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

                SBOForm.Freeze(True)

                _FrmCteOS = FrmCteOS

                _Doc = Doc
                _DocFormType = DocFormType

                ' Configuration is looked up by the document's branch ID, so documents from
                ' different branches can get different validation and partner-loading rules.
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                _Application = SBOApplication

                ' Loading must come before binding. SetDataSources uses the TableName of the
                ' sources created here, and the taker and address loaders depend on the filter
                ' built while the identification source is loaded.
                Call LoadDataSources()

                Call SetDataSources()

                ' Reload:=False makes the IE indicator combo receive its valid values. This
                ' happens only on the first show.
                Call AddValidValuesCombos(Reload:=False)

                ' The choose-from-list is registered only here, because UID "CflToma04" is added
                ' to SBOForm.ChooseFromLists and the form keeps it for later reloads.
                Call AddChooseFromLists()

                Call VerifyIngoingDoc(Doc)
                ' Clears the "Abrindo formulário" message once loading succeeds. On failure the
                ' error text replaces it instead.
                SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
            Catch ex As System.Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                ' Unfreezing in Finally keeps the form responsive even when loading throws part
                ' way through.
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Points the open form at another document without recreating it. The cached filter is
        ''' discarded, then the configuration and sources are reloaded and rebound. Valid values and
        ''' choose-from-lists are not added again.
        ''' </summary>
        Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                SBOForm.Freeze(True)

                ' Without this reset, GetConditionsDoc would return the filter built for the
                ' previous DocEntry, and every query would load the old document's rows.
                _ConditionsDoc = Nothing

                _Doc = Doc
                _DocFormType = DocFormType
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                Call LoadDataSources()

                Call SetDataSources()

                Call AddValidValuesCombos(Reload:=True)

                Call VerifyIngoingDoc(Doc)
            Catch ex As Exception
                ' A failure during reload is only reported on the status bar. The form keeps
                ' whatever sources were loaded before the exception.
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

#End Region

        Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
            Dim Ingoing As Boolean = True
            If Not Doc Is Nothing Then
                Ingoing = Doc.SequenceCode <> -2
            End If
        End Sub

#Region "Métodos Form"

        ''' <summary>
        ''' Queries the four tables in a fixed order. The identification query runs first for two
        ''' reasons: it builds the cached filter that the other three reuse through _ConditionsDoc,
        ''' and its row count decides whether the other three are queried at all.
        ''' </summary>
        Private Sub LoadDataSources()
            Call LoadDataSourceIde()

            Call LoadDataSourceToma4()

            Call LoadDataSourceEnderToma()

            Call LoadDataSourceLocEnt()
        End Sub

        ''' <summary>
        ''' Binds the identification, taker and taker-address fields. This must follow
        ''' LoadDataSources so that each source already exists.
        ''' </summary>
        Private Sub SetDataSources()
            Call SetDataSourceIde()

            Call SetDataSourceToma4()

            Call SetDataSourceEnderToma()

        End Sub

        ''' <summary>
        ''' Only a first show adds the IE indicator values. Reload passes True, so the combo keeps
        ''' the values it already holds.
        ''' </summary>
        Private Sub AddValidValuesCombos(Reload As Boolean)
            If Not Reload Then
                Call AddValidValuesIndIeToma()
            End If
        End Sub

        ''' <summary>
        ''' Attaches the partner choose-from-list to the taker partner code field, txtPNT.
        ''' </summary>
        Private Sub AddChooseFromLists()
            AddChooseFromListsPN("CflToma04", txtPNT.SBOEditText)
        End Sub

        ''' <summary>
        ''' Builds the filter U_DocEntry = document entry AND U_ObjType = object code, once per
        ''' document. For DocEntry 15 with object code "13", each query returns only rows with
        ''' U_DocEntry 15 and U_ObjType "13". Later calls return the cached object until Reload or
        ''' DisposeFRM clears it.
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If _ConditionsDoc Is Nothing Then
                Dim cond As SAPbouiCOM.Condition

                _ConditionsDoc = New SAPbouiCOM.Conditions

                cond = _ConditionsDoc.Add
                cond.Alias = "U_DocEntry"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = _Doc.DocEntry
                ' Relationship on the first condition joins it to the next one with AND. The last
                ' condition needs no relationship.
                cond.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

                cond = _ConditionsDoc.Add
                cond.Alias = "U_ObjType"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = _Doc.DocObjectCodeEx
            End If
            Return _ConditionsDoc
        End Function

#Region "Tab Identificação"

        ''' <summary>
        ''' Creates the identification source on the first call, then queries it with the document
        ''' filter. This call is what builds _ConditionsDoc for the other loaders.
        ''' </summary>
        Private Sub LoadDataSourceIde()
            If _DsIde Is Nothing Then
                _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            End If
            _DsIde.Query(GetConditionsDoc)

            ' Starts from the current CT-e version. SetDataSourceIde then replaces it with the
            ' version recorded for this document.
            _CTeVersion = CTeVersionController.GetCurrentCTeVersion
        End Sub

        Private Sub SetDataSourceIde()
            ' Looks up the version by the document's entry and object code, overriding the current
            ' version set while loading. Validation on save therefore uses the document's own
            ' version.
            _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

            ' Binds the IE indicator combo to U_indIEToma. The combo's choices come from
            ' AddValidValuesIndIeToma.
            ddlIEToma.DataBind.SetBound(True, _DsIde.TableName, "U_indIEToma")
        End Sub

        ''' <summary>
        ''' Builds the column map passed to CrudIde when saving. Each entry gives a user-field name
        ''' and its .NET type. The flag is True only on U_DocEntry and U_ObjType, the two fields
        ''' commented as foreign keys.
        ''' </summary>
        Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
            Dim Fields As New List(Of CrudUserTable.FieldType)
            Fields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False)) 'Chave de Acesso
            Fields.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False)) 'Codigo do Estado
            Fields.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False)) 'Chave de Acesso Codigo do CTE
            Fields.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False)) 'CFOP
            Fields.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False)) 'Natureza da Operacao
            Fields.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False)) 'Forma de Pagamento
            Fields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False)) 'Modelo
            Fields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False)) 'Serie
            Fields.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False)) 'Numero do CTE
            Fields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False)) 'Data de Emissao
            Fields.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False)) 'Hora emissao/Entrada Contingencia
            Fields.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False)) 'Tipo Impressao
            Fields.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False)) 'Tipo Emissao
            Fields.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False)) 'Digito verificador
            Fields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False)) 'Tipo Ambiente
            Fields.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False)) 'Tipo de CT-e NOrmal/Substituição
            Fields.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False)) 'Tipo do processo de emissao
            Fields.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False)) 'Versao do processo de emissao
            Fields.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False)) 'Chave CT-e referenciada na SUBS
            Fields.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False)) 'Municipio de envio Codigo
            Fields.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False)) 'Municipio de envio
            Fields.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False)) 'Estado de Envio
            Fields.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False)) 'Modal do CT-e
            Fields.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False)) 'Tipo de Servico de Transporte
            Fields.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False)) 'Municipio Inicio Prestação Codigo
            Fields.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False)) 'Municipio Inicio Prestação
            Fields.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False)) 'Codigo Estado de inicio da prestação de servico
            Fields.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False)) 'Municipio Fim da Prestação Codigo
            Fields.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False)) 'Municipio Fim da Prestação
            Fields.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False)) 'Codigo Estado de Fim da prestação de servico
            Fields.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False)) 'Retira
            Fields.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False)) 'Detalhes da retirada
            Fields.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False)) 'Data da entrada em Contingência
            Fields.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False)) 'Hora da entrada em Contingência
            Fields.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False)) 'Motivo da Entrada em Contigência

            ' These two keys are the same columns GetConditionsDoc filters on, so a saved row is
            ' found again by the next query.
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True)) 'Chave estrangeira
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True)) 'Chave estrangeira

            Fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False)) 'Tomador
            Fields.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
            Fields.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False)) 'Valor do Recebimento
            Fields.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False)) 'Valor total Aproximado de Impostos.

            'Observações fiscais de uso do Fisco
            Fields.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False)) 'Informações Adicionais Fisco

            Fields.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False)) 'Tipo Documento 
            Fields.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False)) 'Valor Carga
            Fields.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False)) 'Carga averbada
            Fields.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False)) 'Produto predominante
            Fields.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False)) 'Outras cararacteristicas da carga

            'Documento de Referências (diferentede importação)
            Fields.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False)) 'Chave de acesso Completa CTE

            Fields.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False)) 'Chave de Acesso Código do CTE Anulado
            Fields.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False)) 'Data de Emissao Anulado

            Fields.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False)) 'Indicador de Operação com Tomador Não Contribuinte do ICMS


            ' Mapped as Integer because the combo bound to this field stores the numeric codes -1,
            ' 1, 2 and 9.
            Fields.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False)) 'Indicador da IE do Tomador

            Fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False)) 'Observações do CTe

            Fields.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False)) 'Chave de acesso CT-e do Multimodal
            Return Fields
        End Function

        ''' <summary>
        ''' Adds the four indicator choices. "-1" is the extra choice for automatic identification,
        ''' and the others are labelled codes 1, 2 and 9.
        ''' </summary>
        Private Sub AddValidValuesIndIeToma()
            ddlIEToma.SBOComboBox.ValidValues.Add("-1", "Identificar Automaticamente")
            ddlIEToma.SBOComboBox.ValidValues.Add("1", "Contribuinte ICMS")
            ddlIEToma.SBOComboBox.ValidValues.Add("2", "Contribuinte Isento")
            ddlIEToma.SBOComboBox.ValidValues.Add("9", "Não Contribuinte")
        End Sub

#End Region

#Region "Tab Tomador 4"

        ''' <summary>
        ''' Creates the taker source on the first call. If the identification table has no row for
        ''' the document, the method stops before querying, and this source keeps whatever it held
        ''' before. Otherwise, when no taker row exists, it inserts a new row 0 carrying the
        ''' document keys, so the bound fields have a record to edit and save.
        ''' </summary>
        Private Sub LoadDataSourceToma4()
            If _DsToma4 Is Nothing Then
                _DsToma4 = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_TOMA4")
            End If
            If _DsIde.Size = 0 Then
                Exit Sub
            End If
            ' Reuses the filter left in _ConditionsDoc by LoadDataSourceIde instead of calling
            ' GetConditionsDoc. This method must therefore run after the identification load.
            _DsToma4.Query(_ConditionsDoc)

            If _DsToma4.Size = 0 Then
                _DsToma4.InsertRecord(0)
                ' The new row gets the same keys the filter uses, so once saved it is found by the
                ' next query rather than inserted again.
                _DsToma4.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsToma4.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                ' New taker rows are always tagged with U_toma "4".
                _DsToma4.SetValue("U_toma", 0, "4")
            End If
        End Sub

        ''' <summary>
        ''' Binds the taker fields txt36 to txt42 and the partner code txtPNT. LoadBP, LoadDocEnder
        ''' and the address zoom write into these same columns, so the form shows their values as
        ''' soon as they are written.
        ''' </summary>
        Private Sub SetDataSourceToma4()
            txt36.DataBind.SetBound(True, _DsToma4.TableName, "U_CNPJ")
            txt37.DataBind.SetBound(True, _DsToma4.TableName, "U_CPF")
            txt38.DataBind.SetBound(True, _DsToma4.TableName, "U_IE")
            txt39.DataBind.SetBound(True, _DsToma4.TableName, "U_xNome")
            txt40.DataBind.SetBound(True, _DsToma4.TableName, "U_xFant")
            txt41.DataBind.SetBound(True, _DsToma4.TableName, "U_fone")
            txt42.DataBind.SetBound(True, _DsToma4.TableName, "U_email")
            txtPNT.DataBind.SetBound(True, _DsToma4.TableName, "U_CardCode")
        End Sub

        ''' <summary>
        ''' Builds the column map for CrudToma4. As in the other maps, the flag is True only on the
        ''' two foreign-key fields.
        ''' </summary>
        Private Function GetFieldsMapToma4() As List(Of CrudUserTable.FieldType)
            Dim Fields As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)()
            Fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False)) 'CPF
            Fields.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False)) 'IE Tomador
            Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False)) 'Nome Tomador
            Fields.Add(New CrudUserTable.FieldType("U_xFant", GetType(String), False)) 'Fantasia
            Fields.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False)) 'Telefone
            Fields.Add(New CrudUserTable.FieldType("U_email", GetType(String), False)) 'EMail

            Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False)) 'PN utilizado para buscar o EndereçoTomador
            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True)) 'Chave estrangeira
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True)) 'Chave estrangeira
            Return Fields
        End Function

#End Region

#Region "Tab Endereço Tomador"

        ''' <summary>
        ''' Follows the same pattern as the taker loader. Nothing is queried when the identification
        ''' table has no row for the document. When no address row exists, a blank row 0 with the
        ''' document keys is inserted, without a U_toma value.
        ''' </summary>
        Private Sub LoadDataSourceEnderToma()
            If _DsEnderToma Is Nothing Then
                _DsEnderToma = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ENDERTOMA")
            End If
            If _DsIde.Size = 0 Then
                Exit Sub
            End If
            _DsEnderToma.Query(_ConditionsDoc)

            If _DsEnderToma.Size = 0 Then
                _DsEnderToma.InsertRecord(0)
                _DsEnderToma.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsEnderToma.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            End If
        End Sub

        ''' <summary>
        ''' Binds the ten address fields txt43 to txt52. The municipality zoom, the address zoom and
        ''' both partner loaders fill these columns.
        ''' </summary>
        Private Sub SetDataSourceEnderToma()
            txt43.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xLgr")
            txt44.DataBind.SetBound(True, _DsEnderToma.TableName, "U_nro")
            txt45.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xCpl")
            txt46.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xBairro")
            txt47.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cMun")
            txt48.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xMun")
            txt49.DataBind.SetBound(True, _DsEnderToma.TableName, "U_CEP")
            txt50.DataBind.SetBound(True, _DsEnderToma.TableName, "U_UF")
            txt51.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cPais")
            txt52.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xPais")
        End Sub

        ''' <summary>
        ''' Builds the column map for CrudEnderToma. SaveToma4 saves the address row right after the
        ''' taker row.
        ''' </summary>
        Private Function GetFieldsMapEnderToma() As List(Of CrudUserTable.FieldType)
            Dim Fields As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)()
            Fields.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False)) 'Logradouro
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False)) 'Numero
            Fields.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False)) 'Complemento
            Fields.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False)) 'Bairro
            Fields.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False)) 'Codigo Município/(IBGE)
            Fields.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False)) 'Nome Município/(IBGE)
            Fields.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
            Fields.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False)) 'Estado
            Fields.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False)) 'Codigo País
            Fields.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False)) 'Nome do País


            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True)) 'Chave estrangeira
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True)) 'Chave estrangeira
            Return Fields
        End Function

#End Region

#Region "Tab Local de Entrega"

        ''' <summary>
        ''' Follows the same skip-and-insert pattern for the delivery-location table. Nothing is
        ''' queried when the identification table has no row, and a keyed blank row is added when
        ''' the query returns none.
        ''' </summary>
        Private Sub LoadDataSourceLocEnt()
            If _DsLocEnt Is Nothing Then
                _DsLocEnt = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LOCENT")
            End If
            If _DsIde.Size = 0 Then
                Exit Sub
            End If
            _DsLocEnt.Query(_ConditionsDoc)

            If _DsLocEnt.Size = 0 Then
                _DsLocEnt.InsertRecord(0)
                _DsLocEnt.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsLocEnt.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            End If
        End Sub

        ''' <summary>
        ''' Builds the column map for the delivery-location table: the taker's identity columns,
        ''' address columns, and the partner code.
        ''' </summary>
        Private Function GetFieldsMapLocEnt() As List(Of CrudUserTable.FieldType)
            Dim Fields As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)()

            Fields.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False)) 'CNPJ
            Fields.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False)) 'CPF
            Fields.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False)) 'Razao social
            Fields.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False)) 'Logradouro
            Fields.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False)) 'Numero
            Fields.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False)) 'Complemento
            Fields.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False)) 'Bairro
            Fields.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False)) 'Codigo Município/(IBGE)
            Fields.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False)) 'Nome Município/(IBGE)
            Fields.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False)) 'Estado
            Fields.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False)) 'CardCode PN

            Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True)) 'Chave estrangeira
            Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True)) 'Chave estrangeira
            Return Fields
        End Function

#End Region

#End Region

#Region "Métodos Adapter"

        ''' <summary>
        ''' Receives item events of every open form, because _Application is the whole application
        ''' object, so the first check drops events from other forms. Before an action, a key other
        ''' than Tab or a combo selection marks the form as edited, and a form unload releases
        ''' references. After an action, choose-from-list selections are applied.
        ''' </summary>
        Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

            If FormUID = SBOForm.UniqueID Then

                If pVal.BeforeAction Then
                    Select Case pVal.EventType
                        Case SAPbouiCOM.BoEventTypes.et_KEY_DOWN, SAPbouiCOM.BoEventTypes.et_COMBO_SELECT
                            ' Tab only moves focus, so it does not change the caption. Any other
                            ' key sets "Atualizar", so a click after an edit saves instead of
                            ' closing.
                            If pVal.CharPressed <> vbKeyTab Then
                                btnUP.SBOButton.Caption = "Atualizar"
                            End If
                        Case SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD
                            ' Unloading goes through DisposeFRM, which releases the cached objects
                            ' and the application hook.
                            DisposeFRM()
                    End Select
                Else
                    Select Case pVal.EventType
                        Case SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST
                            ChooseFromList(FormUID, pVal, BubbleEvent)
                    End Select
                End If

            End If
        End Sub

        ''' <summary>
        ''' Drops every reference the form holds, including the cached municipality list and the
        ''' application object, which disconnects the WithEvents handler. SubMain.CurrentFrmCTe is
        ''' cleared only when it points to this form, so another open CT-e form stays registered.
        ''' </summary>
        Private Sub DisposeFRM()
            _Doc = Nothing
            _DsIde = Nothing
            _DsToma4 = Nothing
            _DsEnderToma = Nothing
            _DsLocEnt = Nothing
            _ConditionsDoc = Nothing
            _DtMunicipios = Nothing
            _Application = Nothing

            If Not SubMain.CurrentFrmCTe Is Nothing Then
                If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                    SubMain.CurrentFrmCTe = Nothing
                End If
            End If
        End Sub

#Region "Botão Cancelar"

        ''' <summary>
        ''' Closes the form after a successful click without saving anything.
        ''' </summary>
        Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

            If Not pVal.ActionSuccess Then Exit Sub

            SBOForm.Close()

        End Sub

#End Region

#Region "Botão Atualizar"

        ''' <summary>
        ''' Saves the record, or closes the form when the caption is "OK". A save first reads the
        ''' CT-e version and refuses when the last status is one of the six listed. It then saves
        ''' the identification, taker and address rows, reloads and rebinds the sources, tells the
        ''' calling form to reload, and sets the caption to "OK". Any exception, including the
        ''' status refusal, is shown in a message box and on the status bar.
        ''' </summary>
        Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                If pVal.Action_Success Then

                    ' "OK" is set only after a successful save, and any edit resets the caption to
                    ' "Atualizar". A second click with no change in between therefore just closes
                    ' the form.
                    If btnUP.SBOButton.Caption = "OK" Then
                        Call btnUP.SBOForm.Close()
                        Exit Sub
                    End If

                    ' An empty U_verCte falls back to version "1". Otherwise the stored value is
                    ' trimmed, so "3 " becomes "3".
                    Dim CteVersion As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

                    ' Reads the status for this document's entry, object code and version. The
                    ' exception below is thrown before anything is saved.
                    Dim StatusDoc As Integer = LastStatusController.GetLastStatusOS(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, CteVersion)
                    If (StatusDoc = enCTeStatus.Autorizado) Or (StatusDoc = enCTeStatus.Autorizando) Or (StatusDoc = enCTeStatus.Cancelado) Or _
                      (StatusDoc = enCTeStatus.Cancelando) Or (StatusDoc = enCTeStatus.Protocolado) Or (StatusDoc = enCTeStatus.Inutilizado) Then
                        Throw New Exception("Status não permite atualização do CT-e OS.")
                    End If

                    ' SaveIde runs before SaveToma4, so an exception from the identification step
                    ' stops the save before any taker or address row is written.
                    Call SaveIde()

                    Call SaveToma4()

                    SBOForm.Freeze(True)

                    ' Re-querying after the save reloads the rows as stored. The form is frozen so
                    ' that rebinding does not repaint item by item.
                    Call LoadDataSources()

                    Call SetDataSources()

                    SBOForm.Freeze(False)

                    ' The calling form reloads with the same document and form type, so it
                    ' reflects the update.
                    Call _FrmCteOS.Reload(_Doc, _DocFormType)

                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End Sub

        ''' <summary>
        ''' Builds CrudIde over the identification source with its column map. Unless the branch
        ''' configuration sets SemValidar, the record is first validated against the document's CT-e
        ''' version; it is then saved.
        ''' </summary>
        Private Sub SaveIde()
            Dim CrudIde As New CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")

            If Not _Config.SemValidar Then
                CrudIde.Validate(_CTeVersion, "AGLCTeOsFrPNs")
            End If

            CrudIde.Save()
        End Sub

        ''' <summary>
        ''' Saves the taker row and then its address row, validating each first unless SemValidar is
        ''' set. An exception in the taker step leaves the address row unsaved.
        ''' </summary>
        Private Sub SaveToma4()
            Dim CrudToma4 As New CrudToma4(_DsToma4, GetFieldsMapToma4, SBOCompany)

            If Not _Config.SemValidar Then
                CrudToma4.Validate()
            End If

            CrudToma4.Save()

            Dim CrudEnderToma As New CrudEnderToma(_DsEnderToma, GetFieldsMapEnderToma, SBOCompany)

            If Not _Config.SemValidar Then
                CrudEnderToma.Validate()
            End If

            CrudEnderToma.Save()
        End Sub
#End Region

#Region "Tab Identificação"

        ''' <summary>
        ''' Municipality table, loaded on the first zoom opening and reused by later ones until
        ''' DisposeFRM clears it.
        ''' </summary>
        Private _DtMunicipios As System.Data.DataTable
        Private WithEvents _ZoomMunicipios As ZoomHelper
        ''' <summary>
        ''' Target fields captured when the municipality zoom opens. The selection handler writes
        ''' into whichever of them were supplied.
        ''' </summary>
        Private txtCodigoZoom, txtNomeZoom, txtUFZoom, txtPaisZoom, txtNmPaisZoom, txtCodigoAdicionalZoom As EditTextAdapter

        ''' <summary>
        ''' Opens the municipality zoom aimed at the taker address fields: code txt47, name txt48,
        ''' state txt50, country code txt51 and country name txt52.
        ''' </summary>
        Private Sub btnMET_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMET.et_CLICK

            If Not pVal.ActionSuccess Then Exit Sub

            SBOApplication.StatusBar.SetText("Carregando lista...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            OpenFrmMunicipios(txt47, txt48, txt50, txt51, txt52)

        End Sub

        ''' <summary>
        ''' Shows a zoom titled "Municípios" and records which fields should receive the chosen row.
        ''' The city table is fetched only when it is not already cached. Each opening creates a new
        ''' ZoomHelper in the WithEvents field, so only the latest zoom's selection reaches
        ''' _Zoom_SelectedItem. Errors go to the status bar.
        ''' </summary>
        Private Sub OpenFrmMunicipios(ByRef txtCodigo As EditTextAdapter, Optional ByRef txtNome As EditTextAdapter = Nothing, Optional ByRef txtUF As EditTextAdapter = Nothing, Optional ByRef txtPais As EditTextAdapter = Nothing, Optional ByRef txtNmPais As EditTextAdapter = Nothing, Optional txtCodigoAdicional As EditTextAdapter = Nothing)

            Try
                If _DtMunicipios Is Nothing Then
                    _DtMunicipios = IBGECountyController.GetCities()
                End If

                _ZoomMunicipios = New ZoomHelper
                _ZoomMunicipios.Title = "Municípios"
                _ZoomMunicipios.Width = 790
                _ZoomMunicipios.Show(_DtMunicipios, 0)

                txtCodigoZoom = txtCodigo
                txtNomeZoom = txtNome
                txtUFZoom = txtUF
                txtPaisZoom = txtPais
                txtNmPaisZoom = txtNmPais
                txtCodigoAdicionalZoom = txtCodigoAdicional

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try

        End Sub

        ''' <summary>
        ''' Copies the chosen row into the captured fields. Column 2 goes to the code field and to
        ''' the optional extra code field, column 0 to the state, column 1 to the name, and columns
        ''' 3 and 4 to the country fields. The code field is written without a Nothing check, so
        ''' every caller must supply it.
        ''' </summary>
        Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
            txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
            If Not txtCodigoAdicionalZoom Is Nothing Then
                txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
            End If
            If Not txtUFZoom Is Nothing Then
                txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
            End If
            If Not txtNomeZoom Is Nothing Then
                txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
            End If
            If Not txtPaisZoom Is Nothing Then
                txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
            End If
            If Not txtNmPaisZoom Is Nothing Then
                txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
            End If
            ' Marks the form as edited, because the bound fields were changed from code rather
            ' than by typing.
            btnUP.SBOButton.Caption = "Atualizar"
            ' Closes the zoom after copying. The captured target fields stay set until the next
            ' opening replaces them.
            _ZoomMunicipios.SBOForm.Close()
        End Sub

#End Region

#Region "Tab Endereço Tomador"

        ''' <summary>
        ''' Partner addresses for the address zoom, fetched again on every opening.
        ''' </summary>
        Private _DtEndereco As System.Data.DataTable
        Private WithEvents _ZoomEndereco As ZoomHelper
        ''' <summary>
        ''' Target fields captured when the address zoom opens. The selection handler writes every
        ''' one of them without a Nothing check.
        ''' </summary>
        Private txtCodigoZoomEn, txtTipoZoomEn, txtLogradouroZoomEn, txtNumeroZoomEn, txtComplementoZoomEn, txtBairroZoomEn, txtCEPZoomEn, txtIBGEZoomEn, txtCidadeZoomEn, _
                txtUFZoomEn, txtPaisZoomEn, txtcPaisZoomEn, txtCNPJZoomEn, txtIEZoomEn, txtcCPFZoomEn As EditTextAdapter

        ''' <summary>
        ''' Lists the addresses of the partner whose code is passed, and records the fields to fill.
        ''' The parameters are optional, but _Zoom_SelectedEnder writes to every captured field, so
        ''' a caller must pass all of them, as btnLET does.
        ''' </summary>
        Private Sub OpenFrmEndereco(ByRef txtCodigo As String, Optional ByRef txtLogradouro As EditTextAdapter = Nothing, Optional ByRef txtNumero As EditTextAdapter = Nothing, Optional ByRef txtComplemento As EditTextAdapter = Nothing,
                                    Optional ByRef txtBairro As EditTextAdapter = Nothing, Optional ByRef txtIBGE As EditTextAdapter = Nothing, Optional ByRef txtCidade As EditTextAdapter = Nothing, Optional ByRef txtCEP As EditTextAdapter = Nothing,
                                    Optional ByRef txtUF As EditTextAdapter = Nothing, Optional ByRef txtcPais As EditTextAdapter = Nothing, Optional ByRef txtxPais As EditTextAdapter = Nothing, Optional ByRef txtCNPJ As EditTextAdapter = Nothing, _
                                    Optional ByRef txtCPF As EditTextAdapter = Nothing, Optional ByRef txtIE As EditTextAdapter = Nothing)

            Try

                _DtEndereco = BPController.GetBPAddress(txtCodigo, "")

                _ZoomEndereco = New ZoomHelper
                _ZoomEndereco.Title = "Endereços PN"
                _ZoomEndereco.Width = 790
                _ZoomEndereco.Show(_DtEndereco, 0)

                txtLogradouroZoomEn = txtLogradouro
                txtNumeroZoomEn = txtNumero
                txtComplementoZoomEn = txtComplemento
                txtBairroZoomEn = txtBairro
                txtCEPZoomEn = txtCEP
                txtIBGEZoomEn = txtIBGE
                txtCidadeZoomEn = txtCidade
                txtUFZoomEn = txtUF
                txtcPaisZoomEn = txtcPais
                txtPaisZoomEn = txtxPais
                txtPaisZoomEn = txtxPais
                txtCNPJZoomEn = txtCNPJ
                txtcCPFZoomEn = txtCPF
                txtIEZoomEn = txtIE

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try

        End Sub

        Private Sub _Zoom_SelectedEnder(SelectedItem As String) Handles _ZoomEndereco.SelectedItem

            ' Joins columns 2 and 3 with a space for the street, the same type-plus-street format
            ' that LoadBP and LoadDocEnder build. CEP, CNPJ, IE and CPF pass through
            ' RemoveSpecialChars before they are stored.
            txtLogradouroZoomEn.Value = String.Format("{0} {1}", _ZoomEndereco.GetSelectedItem(2), _ZoomEndereco.GetSelectedItem(3))
            txtNumeroZoomEn.Value = _ZoomEndereco.GetSelectedItem(4)
            txtComplementoZoomEn.Value = _ZoomEndereco.GetSelectedItem(5)
            txtBairroZoomEn.Value = _ZoomEndereco.GetSelectedItem(6)
            txtCEPZoomEn.Value = StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(7), Nothing)
            txtCNPJZoomEn.Value = StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(12), Nothing)
            txtIEZoomEn.Value = StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(13), Nothing)
            txtcCPFZoomEn.Value = StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(14), Nothing)

            ' Column 11 holds the country code. A "BR" address gets country code "1058", the name
            ' "Brasil", the state from column 10, and a municipality looked up by the value in
            ' column 8.
            If _ZoomEndereco.GetSelectedItem(11) = "BR" Then
                txtcPaisZoomEn.Value = "1058"
                txtPaisZoomEn.Value = "Brasil"
                txtUFZoomEn.Value = _ZoomEndereco.GetSelectedItem(10)
                Try
                    Dim Municipio As Models.IBGECountyModel
                    ' If the county is not found, the error is shown and the municipality code
                    ' and name are cleared.
                    Municipio = IBGECountyController.GetIBGECounty(_ZoomEndereco.GetSelectedItem(8))
                    txtIBGEZoomEn.Value = Municipio.CountyCode
                    txtCidadeZoomEn.Value = Municipio.CountyName
                Catch ex As Exception
                    txtIBGEZoomEn.Value = ""
                    txtCidadeZoomEn.Value = ""
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try


            Else
                ' Any other country writes state "EX", municipality code "9999999" and the name
                ' "EXTERIOR". The country fields get a single space here, whereas LoadBP and
                ' LoadDocEnder write empty strings.
                txtUFZoomEn.Value = "EX"
                txtIBGEZoomEn.Value = "9999999"
                txtCidadeZoomEn.Value = "EXTERIOR"
                txtcPaisZoomEn.Value = " "
                txtPaisZoomEn.Value = " "
            End If

            ' Marks the form as edited and closes the zoom once the fields are filled.
            btnUP.SBOButton.Caption = "Atualizar"
            _ZoomEndereco.SBOForm.Close()
        End Sub

#End Region

#End Region

#Region "Métodos de Apoio"

        ''' <summary>
        ''' On a before-action right click on item UIDItemRef, adds a popup entry with ID "&lt;form
        ''' UID&gt;_&lt;UniqueID&gt;" under the submenus of menu "1280". On any other context-menu
        ''' event it removes that entry. Any exception from adding or removing is discarded.
        ''' </summary>
        Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
            Try
                Dim UIDItem As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
                If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                    Dim MenuPrincipal As SAPbouiCOM.Menus
                    Dim NewMenuItem As SAPbouiCOM.MenuItem

                    MenuPrincipal = _Application.Menus.Item("1280").SubMenus

                    Dim menuItemPai = CType(_Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)

                    menuItemPai.Type = SAPbouiCOM.BoMenuType.mt_POPUP 'Cria um popup de menu
                    menuItemPai.UniqueID = UIDItem
                    menuItemPai.String = Descricao
                    menuItemPai.Enabled = True
                    MenuPrincipal.AddEx(menuItemPai)
                Else
                    _Application.Menus.RemoveEx(UIDItem)
                End If
            Catch

            End Try

        End Sub

        ''' <summary>
        ''' Fills taker row 0 of ds and address row 0 of dsEnd from a partner's master data. Nothing
        ''' changes for an empty code or for a code that GetByKey does not find. The Object
        ''' parameters are called late-bound, so btnUP must expose SBOButton, and SBOApplication
        ''' must offer MessageBox and SetStatusBarMessage. Errors go to a message box and to the
        ''' status bar.
        ''' </summary>
        Public Shared Sub LoadBP(CardCode As String, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As ConfigCTeModel)
            Dim bp As SAPbobsCOM.BusinessPartners
            Dim oBPAddresses As SAPbobsCOM.BPAddresses = Nothing
            Dim adLine As Integer = -1
            Try
                If Not String.IsNullOrEmpty(CardCode) Then
                    bp = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
                    If bp.GetByKey(CardCode) Then

                        btnUP.SBOButton.Caption = "Atualizar"

                        ' CNPJ comes from TaxId0. CPF is cleared, then filled from TaxId4 only when
                        ' TaxId0 is empty.
                        SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId0, Nothing))
                        SetValueBP(ds, "U_CPF", "")
                        If String.IsNullOrEmpty(bp.FiscalTaxID.TaxId0) Then
                            SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId4, Nothing))
                        End If
                        ' Strips and upper-cases the IE. TaxId8 is written to U_ISUF after the
                        ' same stripping.
                        SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId1, Nothing).ToUpper)
                        SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId8, Nothing))

                        ' Mid keeps at most the first 60 characters of the partner name. A shorter
                        ' name is kept whole.
                        SetValueBP(ds, "U_xNome", Mid(bp.CardName, 1, 60))

                        ' The phone format follows the branch's TelefonePN setting; see GetPhone.
                        SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, bp.Phone1, bp.Phone2))
                        SetValueBP(ds, "U_email", bp.EmailAddress)

                        For i As Integer = 0 To bp.Addresses.Count - 1
                            bp.Addresses.SetCurrentLine(i)

                            Dim carCode As String = bp.BilltoDefault
                            Dim adType As BoAddressType = BoAddressType.bo_BillTo
                            If config.EndPadraoPN = "2" Then
                                carCode = bp.ShipToDefault
                                adType = BoAddressType.bo_ShipTo
                            End If

                            If carCode = bp.Addresses.AddressName AndAlso _
                                bp.Addresses.AddressType = adType Then
                                oBPAddresses = bp.Addresses
                                adLine = i
                                Exit For
                            ElseIf bp.Addresses.AddressType = adType Then
                                oBPAddresses = bp.Addresses
                                adLine = i
                            End If
                        Next
                        ' oBPAddresses is bp.Addresses itself, and the loop kept moving its
                        ' current line, so the chosen line is selected again before it is read.
                        If oBPAddresses IsNot Nothing Then oBPAddresses.SetCurrentLine(adLine)

                        ' When no address of the wanted type exists, all ten address fields are
                        ' cleared.
                        If oBPAddresses Is Nothing Then
                            SetValueBP(dsEnd, "U_xLgr", "")
                            SetValueBP(dsEnd, "U_nro", "")
                            SetValueBP(dsEnd, "U_xCpl", "")
                            SetValueBP(dsEnd, "U_xBairro", "")
                            SetValueBP(dsEnd, "U_CEP", "")
                            SetValueBP(dsEnd, "U_cPais", "")
                            SetValueBP(dsEnd, "U_xPais", "")
                            SetValueBP(dsEnd, "U_UF", "")
                            SetValueBP(dsEnd, "U_cMun", "")
                            SetValueBP(dsEnd, "U_xMun", "")
                        Else
                            ' Joins the address type and the street with a space, so "Rua" and
                            ' "Augusta" become "Rua Augusta".
                            SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", oBPAddresses.TypeOfAddress, oBPAddresses.Street))
                            SetValueBP(dsEnd, "U_nro", oBPAddresses.StreetNo)
                            SetValueBP(dsEnd, "U_xCpl", oBPAddresses.BuildingFloorRoom)
                            SetValueBP(dsEnd, "U_xBairro", oBPAddresses.Block)
                            SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(oBPAddresses.ZipCode, Nothing))
                            ' Same country rule as the address zoom. A Brazilian address gets code
                            ' 1058 and "Brasil". A failed county lookup clears the municipality
                            ' fields and shows the error.
                            If oBPAddresses.Country = "BR" Then
                                SetValueBP(dsEnd, "U_cPais", "1058")
                                SetValueBP(dsEnd, "U_xPais", "Brasil")
                                SetValueBP(dsEnd, "U_UF", oBPAddresses.State)
                                Try
                                    Dim Municipio As Models.IBGECountyModel
                                    Municipio = IBGECountyController.GetIBGECounty(oBPAddresses.County)
                                    SetValueBP(dsEnd, "U_cMun", Municipio.CountyCode)
                                    SetValueBP(dsEnd, "U_xMun", Municipio.CountyName)
                                Catch exMun As Exception
                                    SetValueBP(dsEnd, "U_cMun", "")
                                    SetValueBP(dsEnd, "U_xMun", "")
                                    SBOApplication.SetStatusBarMessage(exMun.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                                End Try


                            Else
                                ' Foreign address. The country fields are cleared on this path.
                                SetValueBP(dsEnd, "U_cPais", "")
                                SetValueBP(dsEnd, "U_xPais", "")
                                SetValueBP(dsEnd, "U_UF", "EX")
                                SetValueBP(dsEnd, "U_cMun", "9999999")
                                SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End Sub

        ''' <summary>
        ''' Fills the taker from the document instead of the partner master. Phone and email still
        ''' come from the partner when it is found, but tax IDs, name and address come from the
        ''' document's tax extension and ship-to fields. _carregarPn is False while this runs and is
        ''' restored in Finally, even when an error occurs.
        ''' </summary>
        Private Sub LoadDocEnder(ByRef Doc As SAPbobsCOM.Documents, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As ConfigCTeModel)
            Dim bp As SAPbobsCOM.BusinessPartners
            Try
                _carregarPn = False
                bp = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
                If bp.GetByKey(Doc.CardCode) Then
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, bp.Phone1, bp.Phone2))
                    SetValueBP(ds, "U_email", bp.EmailAddress)
                End If
                ' The partner code is written even when GetByKey fails, so txtPNT shows the
                ' document's card code.
                SetValueBP(ds, "U_CardCode", Doc.CardCode)

                SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId0, Nothing))
                SetValueBP(ds, "U_CPF", "")
                ' When TaxId0 is empty, CPF comes from TaxId4 and CNPJ is explicitly emptied, so
                ' only CPF is filled.
                If String.IsNullOrEmpty(Doc.TaxExtension.TaxId0) Then
                    SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId4, Nothing))
                    SetValueBP(ds, "U_CNPJ", "")
                End If

                SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId1, Nothing).ToUpper)
                SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId8, Nothing))

                SetValueBP(ds, "U_xNome", Mid(Doc.CardName, 1, 60))

                ' Applies the same street, country and municipality rules as LoadBP to the
                ' document's ship-to fields, and always uses ship-to whatever EndPadraoPN says.
                SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", Doc.AddressExtension.ShipToAddressType, Doc.AddressExtension.ShipToStreet))
                SetValueBP(dsEnd, "U_nro", Doc.AddressExtension.ShipToStreetNo)
                SetValueBP(dsEnd, "U_xCpl", Doc.AddressExtension.ShipToBuilding)
                SetValueBP(dsEnd, "U_xBairro", Doc.AddressExtension.ShipToBlock)
                SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(Doc.AddressExtension.ShipToZipCode, Nothing))
                If Doc.AddressExtension.ShipToCountry = "BR" Then
                    SetValueBP(dsEnd, "U_cPais", "1058")
                    SetValueBP(dsEnd, "U_xPais", "Brasil")
                    SetValueBP(dsEnd, "U_UF", Doc.AddressExtension.ShipToState)
                    Try
                        Dim Municipio As Models.IBGECountyModel
                        Municipio = IBGECountyController.GetIBGECounty(Doc.AddressExtension.ShipToCounty)
                        SetValueBP(dsEnd, "U_cMun", Municipio.CountyCode)
                        SetValueBP(dsEnd, "U_xMun", Municipio.CountyName)
                    Catch exMun As Exception
                        SetValueBP(dsEnd, "U_cMun", "")
                        SetValueBP(dsEnd, "U_xMun", "")
                        SBOApplication.SetStatusBarMessage(exMun.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                    End Try


                Else
                    SetValueBP(dsEnd, "U_cPais", "")
                    SetValueBP(dsEnd, "U_xPais", "")
                    SetValueBP(dsEnd, "U_UF", "EX")
                    SetValueBP(dsEnd, "U_cMun", "9999999")
                    SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
                End If


                ' Marks the form as edited, so the next button click saves these values.
                btnUP.SBOButton.Caption = "Atualizar"
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            Finally
                _carregarPn = True
            End Try
        End Sub

        ''' <summary>
        ''' Writes Value into row 0 of the given source. Any exception is discarded, so one failing
        ''' field does not stop the remaining assignments.
        ''' </summary>
        Private Shared Sub SetValueBP(ByRef ds As SAPbouiCOM.DBDataSource, FieldName As String, Value As String)
            Try
                ds.SetValue(FieldName, 0, Value)
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Builds the phone text from the partner's two phone fields. With Ambos, Phone1 is used as
        ''' is. With DDDNo1TelNo2, Phone1 is the bracketed part, so "11" and "33334444" give
        ''' "(11)33334444". Any other setting swaps the two, bracketing Phone2.
        ''' </summary>
        Private Shared Function GetPhone(ConfigPhone As enBPPhoneConf, Phone1 As String, Phone2 As String) As String
            Dim Phone As String = String.Empty
            Select Case ConfigPhone
                Case enBPPhoneConf.Ambos
                    Phone = Phone1
                Case enBPPhoneConf.DDDNo1TelNo2
                    Phone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone1, Nothing), StringHelper.RemoveSpecialChars(Phone2, Nothing))
                Case Else
                    Phone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone2, Nothing), StringHelper.RemoveSpecialChars(Phone1, Nothing))
            End Select
            ' An empty bracketed part leaves "()", which is removed, so "()33334444" becomes
            ' "33334444".
            GetPhone = Phone.Replace("()", "")
        End Function

        ''' <summary>
        ''' Fills the taker and its address from the open document rather than from the partner
        ''' master.
        ''' </summary>
        Private Sub btnEndTom_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndTom.et_CLICK
            If Not pVal.ActionSuccess Then Exit Sub

            LoadDocEnder(_Doc, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)

        End Sub

        ''' <summary>
        ''' Opens the partner-address zoom for the code in txtPNT. The chosen address goes to the
        ''' taker address fields txt43 to txt52, and the tax IDs go to txt36 (CNPJ), txt37 (CPF) and
        ''' txt38 (IE).
        ''' </summary>
        Private Sub btnLET_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLET.et_CLICK
            If Not pVal.ActionSuccess Then Exit Sub

            OpenFrmEndereco(txtPNT.Value, txt43, txt44, txt45, txt46, txt47, txt48, txt49, txt50, txt51, txt52, txt36, txt37, txt38)

        End Sub

        ''' <summary>
        ''' Registers a single-selection choose-from-list with object type "2" under the given UID
        ''' and ties it to the field, with alias CardCode.
        ''' </summary>
        Private Sub AddChooseFromListsPN(UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
            Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
            oCFLCreationParams.MultiSelection = False
            oCFLCreationParams.ObjectType = "2"
            oCFLCreationParams.UniqueID = UniqueID
            SBOForm.ChooseFromLists.Add(oCFLCreationParams)
            txt.ChooseFromListUID = UniqueID
            txt.ChooseFromListAlias = "CardCode"
        End Sub

        ''' <summary>
        ''' Loads the chosen partner into both data sources and then puts its code into the field
        ''' that raised the event. Any error is shown on the status bar.
        ''' </summary>
        Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
            Try
                Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
                Dim oCFL As SAPbouiCOM.ChooseFromList

                ' Casts the item event to the choose-from-list event interface to read its list
                ' UID, the selected rows and the item that raised it.
                oCFLEvento = pVal
                oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
                ' SelectedObjects is Nothing when the list closes without a pick, and nothing
                ' changes then.
                If Not oCFLEvento.SelectedObjects Is Nothing Then
                    Dim oDataTable As SAPbouiCOM.DataTable = oCFLEvento.SelectedObjects
                    ' Takes column 0 of the first selected row. The list allows a single
                    ' selection, so only this row matters.
                    Dim val As String = oDataTable.GetValue(0, 0)
                    If _carregarPn Then
                        LoadBP(val, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)
                    End If
                    ' Writes the code into the field that raised the event, after the partner is
                    ' loaded. txtPNT is bound to U_CardCode, so the value lands in the taker row.
                    Dim oTxt As SAPbouiCOM.EditText = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                    oTxt.Value = val
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Draws four random bytes, reads them as an unsigned 32-bit number and reduces it modulo
        ''' 9999999, giving 0 to 9999998. The digits are padded on the right with "0" to eight
        ''' characters and the first eight are kept. For example, 42 becomes "42000000" and 1234567
        ''' becomes "12345670".
        ''' </summary>
        Private Function GetRandomAccessKeyPassword() As String
            Dim randomBytes(3) As Byte
            Using rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
                rng.GetBytes(randomBytes)
            End Using
            Dim randomNumber As Long = BitConverter.ToUInt32(randomBytes, 0) Mod 9999999L
            GetRandomAccessKeyPassword = Mid(randomNumber.ToString.PadRight(8, "0"c), 1, 8)
        End Function

#End Region

    End Class
End Namespace
