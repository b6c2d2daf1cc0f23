' Part of the CT-e form class: it fills the fixed option lists of the form's combo boxes, and it
' prepares one SBO database data source each for the payer of kind 4, the payer address, the
' complement block and the delivery forecast block. Each of these blocks runs the same cycle. A
' Load method creates the DBDataSource once, queries it with GetConditionsDoc, and seeds a row
' keyed by _Doc's DocEntry and ObjType when nothing is stored. A SetDataSource method then binds
' form items to that source's columns, and a GetFieldsMap method lists the columns as
' CrudUserTable.FieldType entries. The Load methods read _DsIde, so the identification source must
' be loaded first, and each Set method reads the TableName of the source its Load created, so Load
' must come before Set.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports ToSleepFramework.VB.Library.Security
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities.Crud.Localidade
Imports Norritec.CTe.Entities.Crud.Tabelas
Imports Norritec.CTe.Entities.Crud.Tipos
Imports Norritec.CTe.Entities.Objects
Imports Norritec.CTe.Forms.Auxiliar
Imports Norritec.CTe.IntegrationLayer.Entities
Imports Norritec.CTe.IntegrationLayer.Entities.Base.Interface
Imports Norritec.CTe.IntegrationLayer.Entities.Returns
Imports Norritec.CTe.MainApplication
Imports Norritec.CTe.Utils

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Column map for the identification table. Each FieldType pairs a column alias with its
    ''' declared .NET type and a flag that is True only for U_DocEntry and U_ObjType, the two key
    ''' columns the Load methods in this file fill to tie a row to its document.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)

        ' A new list is built on every call, so a caller that changes it cannot affect later
        ' calls. The times U_hEmi and U_hCont are typed as Date, like the dates. The amounts
        ' U_vTPrest, U_vRec, U_vTotTrib, U_vCarga and U_vCargaAverb are Double, and apart from
        ' U_DocEntry, U_indIEToma is the only Integer column.
        Return New List(Of CrudUserTable.FieldType) From {
            New CrudUserTable.FieldType("U_chCte", GetType(String), False),
            New CrudUserTable.FieldType("U_cUF", GetType(String), False),
            New CrudUserTable.FieldType("U_cCT", GetType(String), False),
            New CrudUserTable.FieldType("U_CFOP", GetType(String), False),
            New CrudUserTable.FieldType("U_natOp", GetType(String), False),
            New CrudUserTable.FieldType("U_forPag", GetType(String), False),
            New CrudUserTable.FieldType("U_mod", GetType(String), False),
            New CrudUserTable.FieldType("U_serie", GetType(String), False),
            New CrudUserTable.FieldType("U_nCT", GetType(String), False),
            New CrudUserTable.FieldType("U_dEmi", GetType(Date), False),
            New CrudUserTable.FieldType("U_hEmi", GetType(Date), False),
            New CrudUserTable.FieldType("U_tpImp", GetType(String), False),
            New CrudUserTable.FieldType("U_tpEmis", GetType(String), False),
            New CrudUserTable.FieldType("U_cDV", GetType(String), False),
            New CrudUserTable.FieldType("U_tpAmb", GetType(String), False),
            New CrudUserTable.FieldType("U_tpCTe", GetType(String), False),
            New CrudUserTable.FieldType("U_procEmi", GetType(String), False),
            New CrudUserTable.FieldType("U_verProc", GetType(String), False),
            New CrudUserTable.FieldType("U_refCTE", GetType(String), False),
            New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False),
            New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False),
            New CrudUserTable.FieldType("U_UFEnv", GetType(String), False),
            New CrudUserTable.FieldType("U_modal", GetType(String), False),
            New CrudUserTable.FieldType("U_tpServ", GetType(String), False),
            New CrudUserTable.FieldType("U_cMunIni", GetType(String), False),
            New CrudUserTable.FieldType("U_xMunIni", GetType(String), False),
            New CrudUserTable.FieldType("U_UFIni", GetType(String), False),
            New CrudUserTable.FieldType("U_cMunFim", GetType(String), False),
            New CrudUserTable.FieldType("U_xMunFim", GetType(String), False),
            New CrudUserTable.FieldType("U_UFFim", GetType(String), False),
            New CrudUserTable.FieldType("U_retira", GetType(String), False),
            New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False),
            New CrudUserTable.FieldType("U_dCont", GetType(Date), False),
            New CrudUserTable.FieldType("U_hCont", GetType(Date), False),
            New CrudUserTable.FieldType("U_xJust", GetType(String), False),
            New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New CrudUserTable.FieldType("U_ObjType", GetType(String), True),
            New CrudUserTable.FieldType("U_toma", GetType(String), False),
            New CrudUserTable.FieldType("U_rem", GetType(String), False),
            New CrudUserTable.FieldType("U_exped", GetType(String), False),
            New CrudUserTable.FieldType("U_receb", GetType(String), False),
            New CrudUserTable.FieldType("U_dest", GetType(String), False),
            New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False),
            New CrudUserTable.FieldType("U_vRec", GetType(Double), False),
            New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False),
            New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False),
            New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False),
            New CrudUserTable.FieldType("U_vCarga", GetType(Double), False),
            New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False),
            New CrudUserTable.FieldType("U_proPred", GetType(String), False),
            New CrudUserTable.FieldType("U_xOutCat", GetType(String), False),
            New CrudUserTable.FieldType("U_chCteComp", GetType(String), False),
            New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False),
            New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False),
            New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False),
            New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False),
            New CrudUserTable.FieldType("U_xObs", GetType(String), False),
            New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False)
        }
    End Function

    ''' <summary>
    ''' Portrait is the only print layout offered, stored as code "1".
    ''' </summary>
    Private Sub AddValidValuesTpImp()
        txt10.SBOComboBox.ValidValues.Add("1", "Retrato")
    End Sub

    ''' <summary>
    ''' Environment combo: "1" is production and "2" is homologation. The code, not the label, is
    ''' what gets stored.
    ''' </summary>
    Private Sub AddValidValuesTpAmb()

        txt13.SBOComboBox.ValidValues.Add("1", "Produção")
        txt13.SBOComboBox.ValidValues.Add("2", "Homologação")
    End Sub

    ''' <summary>
    ''' CT-e type codes run from 0 to 3: normal, value complement, annulment and substitute.
    ''' </summary>
    Private Sub AddValidValuesTpCTe()

        txt14.SBOComboBox.ValidValues.Add("0", "CT-e Normal")
        txt14.SBOComboBox.ValidValues.Add("1", "CT-e de Complemento de Valores")
        txt14.SBOComboBox.ValidValues.Add("2", "CT-e de Anulação")
        txt14.SBOComboBox.ValidValues.Add("3", "CT-e Substituto")
    End Sub

    ''' <summary>
    ''' Unlike the other Add methods, which append to whatever the combo already holds, this one
    ''' empties txt15 first. It can therefore be called again without leaving old or repeated
    ''' entries.
    ''' </summary>
    Private Sub AddValidValuesProcEmi()

        Dim i As Integer
        ' Walks from the last index down to 0 so that each removal by index (psk_Index) leaves the
        ' positions still to be visited unchanged. For example, with 2 entries it removes index 1,
        ' then index 0.
        For i = txt15.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
            txt15.SBOComboBox.ValidValues.Remove(i, BoSearchKey.psk_Index)
        Next

        ' Only codes "0" and "3" are offered. The gap in numbering stays because the code itself
        ' is the stored value.
        txt15.SBOComboBox.ValidValues.Add("0", "CT-e com aplicativo do contribuinte")
        txt15.SBOComboBox.ValidValues.Add("3", "CT-e pelo contribuinte com aplicativo do Fisco")
    End Sub

    ''' <summary>
    ''' Transport mode codes are two-digit strings from "01" to "06". The leading zero is part of
    ''' the stored value, so comparisons must use the string form.
    ''' </summary>
    Private Sub AddValidValuesModal()

        txt21.SBOComboBox.ValidValues.Add("01", "Rodoviário")
        txt21.SBOComboBox.ValidValues.Add("02", "Aéreo")
        txt21.SBOComboBox.ValidValues.Add("03", "Aquaviário")
        txt21.SBOComboBox.ValidValues.Add("04", "Ferroviário")
        txt21.SBOComboBox.ValidValues.Add("05", "Dutoviário")
        txt21.SBOComboBox.ValidValues.Add("06", "Multimodal")
    End Sub

    ''' <summary>
    ''' Emission type codes are not contiguous: "1" is normal, "5" is FSDA contingency, and "7" and
    ''' "8" are authorization by the SVC-RS and SVC-SP services.
    ''' </summary>
    Private Sub AddValidValuesTpEmis()

        txt11.SBOComboBox.ValidValues.Add("1", "Normal")
        txt11.SBOComboBox.ValidValues.Add("5", "Contingência FSDA")
        txt11.SBOComboBox.ValidValues.Add("7", "Autorização pela SVC-RS")
        txt11.SBOComboBox.ValidValues.Add("8", "Autorização pela SVC-SP")
    End Sub

    ''' <summary>
    ''' Service type codes run from 0 to 4, ending with service tied to a multimodal transport.
    ''' </summary>
    Private Sub AddValidValuesTpServ()

        txt22.SBOComboBox.ValidValues.Add("0", "Normal")
        txt22.SBOComboBox.ValidValues.Add("1", "Subcontratação")
        txt22.SBOComboBox.ValidValues.Add("2", "Redespacho")
        txt22.SBOComboBox.ValidValues.Add("3", "Redespacho Intermediário")
        txt22.SBOComboBox.ValidValues.Add("4", "Serviço Vinculado a Multimodal")
    End Sub

    ''' <summary>
    ''' Here "0" means yes and "1" means no, so code that reads this combo must not treat "1" as
    ''' true.
    ''' </summary>
    Private Sub AddValidValuesRetira()

        txt29.SBOComboBox.ValidValues.Add("0", "sim")
        txt29.SBOComboBox.ValidValues.Add("1", "não")
    End Sub

    ''' <summary>
    ''' Payer role codes 0 to 3 pick one of the shipment's parties, and 4 means another party.
    ''' LoadDataSourceToma4 seeds its U_toma with that same "4".
    ''' </summary>
    Private Sub AddValidValuesToma()

        txt33.SBOComboBox.ValidValues.Add("0", "Remetente")
        txt33.SBOComboBox.ValidValues.Add("1", "Expedidor")
        txt33.SBOComboBox.ValidValues.Add("2", "Recebedor")
        txt33.SBOComboBox.ValidValues.Add("3", "Destinatário")
        txt33.SBOComboBox.ValidValues.Add("4", "Outros")
    End Sub

    ''' <summary>
    ''' Presence selector for the sender: "0" means no party and "1" means the party is present. The
    ''' expediter, receiver and destination combos below use the same 0/1 pair.
    ''' </summary>
    Private Sub AddValidValuesRem()
        txtSRem.SBOComboBox.ValidValues.Add("0", "Sem remetente - redespacho intermediário")
        txtSRem.SBOComboBox.ValidValues.Add("1", "Com remetente")
    End Sub

    Private Sub AddValidValuesExped()
        txtExp.ValidValues.Add("0", "Sem expedidor - redespacho intermediário")
        txtExp.SBOComboBox.ValidValues.Add("1", "Com expedidor")
    End Sub

    Private Sub AddValidValuesReceb()
        txtRec.ValidValues.Add("0", "Sem recebedor")
        txtRec.SBOComboBox.ValidValues.Add("1", "Com recebedor")
    End Sub

    Private Sub AddValidValuesDest()
        txtDes.ValidValues.Add("0", "Sem destinatário - redespacho intermediário")
        txtDes.SBOComboBox.ValidValues.Add("1", "Com destinatário")
    End Sub

    ''' <summary>
    ''' Document kind codes: "0" is NF-e, "1" is NF models 01 and 04, and "2" is other documents.
    ''' </summary>
    Private Sub AddValidValuesTpDoc()
        txtTpDocNf.SBOComboBox.ValidValues.Add("0", "NF-e")
        txtTpDocNf.SBOComboBox.ValidValues.Add("1", "NF modelos 01 e 04")
        txtTpDocNf.SBOComboBox.ValidValues.Add("2", "Outros documentos")
    End Sub

    ''' <summary>
    ''' "-1" asks for automatic identification and is offered first, while 1, 2 and 9 are explicit
    ''' taxpayer categories. Because the codes are strings, "-1" keeps its sign.
    ''' </summary>
    Private Sub AddValidValuesIndIeToma()
        ddlIEToma.SBOComboBox.ValidValues.Add("-1", "Identificar Automaticamente")
        ddlIEToma.SBOComboBox.ValidValues.Add("1", "Contribuinte ICMS")
        ddlIEToma.SBOComboBox.ValidValues.Add("2", "Contribuinte Isento")
        ddlIEToma.SBOComboBox.ValidValues.Add("9", "Não Contribuinte")
    End Sub

    ''' <summary>
    ''' Prepares the data source for the payer of kind 4. The Nothing check means the source is
    ''' added to the form only once and reused on later calls.
    ''' </summary>
    Private Sub LoadDataSourceToma4()

        If _DsToma4 Is Nothing Then
            _DsToma4 = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_TOMA4")
        End If

        ' Without an identification row there is no document to filter by. The source then stays
        ' created but unqueried, and the Set method can still bind to it.
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ' Loads the rows matching GetConditionsDoc into the source.
        _DsToma4.Query(GetConditionsDoc)

        ' When nothing is stored yet, one row is inserted at index 0 so the bound items have a row
        ' to show and edit. It carries the document keys so it belongs to the same document when
        ' written back.
        If _DsToma4.Size = 0 Then
            _DsToma4.InsertRecord(0)
            ' SetValue takes strings, hence CStr: a DocEntry of 125 is stored as "125".
            _DsToma4.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsToma4.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' Matches the "4" (Outros) option of the txt33 payer combo.
            _DsToma4.SetValue("U_toma", 0, "4")
        End If
    End Sub

    ''' <summary>
    ''' Must run after LoadDataSourceToma4, because it reads the source's TableName and that field
    ''' is Nothing until Load creates it. Once bound, edits in each item go into the matching column
    ''' of the source's current row.
    ''' </summary>
    Private Sub SetDataSourceToma4()

        Me.txt36.DataBind.SetBound(True, _DsToma4.TableName, "U_CNPJ")
        Me.txt37.DataBind.SetBound(True, _DsToma4.TableName, "U_CPF")
        Me.txt38.DataBind.SetBound(True, _DsToma4.TableName, "U_IE")
        Me.txt39.DataBind.SetBound(True, _DsToma4.TableName, "U_xNome")
        Me.txt40.DataBind.SetBound(True, _DsToma4.TableName, "U_xFant")
        Me.txt41.DataBind.SetBound(True, _DsToma4.TableName, "U_fone")
        Me.txt42.DataBind.SetBound(True, _DsToma4.TableName, "U_email")
        ' txtPNT holds the business partner code in U_CardCode, next to the identity fields above.
        Me.txtPNT.DataBind.SetBound(True, _DsToma4.TableName, "U_CardCode")
    End Sub

    ''' <summary>
    ''' Column map for the Toma4 table, where again only U_DocEntry and U_ObjType carry a True flag.
    ''' U_toma is listed even though no item here is bound to it, so the "4" seeded by the Load
    ''' method is part of the mapped data.
    ''' </summary>
    Private Function GetFieldsMapToma4() As List(Of CrudUserTable.FieldType)

        Return New List(Of CrudUserTable.FieldType) From {
            New CrudUserTable.FieldType("U_toma", GetType(String), False),
            New CrudUserTable.FieldType("U_CNPJ", GetType(String), False),
            New CrudUserTable.FieldType("U_CPF", GetType(String), False),
            New CrudUserTable.FieldType("U_IE", GetType(String), False),
            New CrudUserTable.FieldType("U_xNome", GetType(String), False),
            New CrudUserTable.FieldType("U_xFant", GetType(String), False),
            New CrudUserTable.FieldType("U_fone", GetType(String), False),
            New CrudUserTable.FieldType("U_email", GetType(String), False),
            New CrudUserTable.FieldType("U_CardCode", GetType(String), False),
            New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }
    End Function

    ''' <summary>
    ''' Follows the same create-once, query and seed cycle as the Toma4 source. Here the seeded row
    ''' gets only the document keys, leaving every address column blank.
    ''' </summary>
    Private Sub LoadDataSourceEnderToma()

        If _DsEnderToma Is Nothing Then
            _DsEnderToma = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_ENDERTOMA")
        End If

        ' With no identification row there is no document filter, so the query and the seeding are
        ' skipped.
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        _DsEnderToma.Query(GetConditionsDoc)

        If _DsEnderToma.Size = 0 Then
            _DsEnderToma.InsertRecord(0)
            _DsEnderToma.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsEnderToma.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Must follow LoadDataSourceEnderToma, since it reads _DsEnderToma.TableName.
    ''' </summary>
    Private Sub SetDataSourceEnderToma()

        Me.txt43.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xLgr")
        Me.txt44.DataBind.SetBound(True, _DsEnderToma.TableName, "U_nro")
        Me.txt45.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xCpl")
        Me.txt46.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xBairro")
        ' Code and name are kept in separate columns: txt47 and txt48 for the municipality, and
        ' txt51 and txt52 for the country.
        Me.txt47.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cMun")
        Me.txt48.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xMun")
        Me.txt49.DataBind.SetBound(True, _DsEnderToma.TableName, "U_CEP")
        Me.txt50.DataBind.SetBound(True, _DsEnderToma.TableName, "U_UF")
        Me.txt51.DataBind.SetBound(True, _DsEnderToma.TableName, "U_cPais")
        Me.txt52.DataBind.SetBound(True, _DsEnderToma.TableName, "U_xPais")
    End Sub

    ''' <summary>
    ''' Lists exactly the columns bound in SetDataSourceEnderToma, plus the two key columns.
    ''' </summary>
    Private Function GetFieldsMapEnderToma() As List(Of CrudUserTable.FieldType)

        Return New List(Of CrudUserTable.FieldType) From {
            New CrudUserTable.FieldType("U_xLgr", GetType(String), False),
            New CrudUserTable.FieldType("U_nro", GetType(String), False),
            New CrudUserTable.FieldType("U_xCpl", GetType(String), False),
            New CrudUserTable.FieldType("U_xBairro", GetType(String), False),
            New CrudUserTable.FieldType("U_cMun", GetType(String), False),
            New CrudUserTable.FieldType("U_xMun", GetType(String), False),
            New CrudUserTable.FieldType("U_CEP", GetType(String), False),
            New CrudUserTable.FieldType("U_UF", GetType(String), False),
            New CrudUserTable.FieldType("U_cPais", GetType(String), False),
            New CrudUserTable.FieldType("U_xPais", GetType(String), False),
            New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }
    End Function

    ''' <summary>
    ''' Complement block: same cycle as the other sources, with one extra default on a new row.
    ''' </summary>
    Private Sub LoadDataSourceCompl()

        If _DsCompl Is Nothing Then
            _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
        End If

        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        _DsCompl.Query(GetConditionsDoc)

        If _DsCompl.Size = 0 Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' Only a newly seeded row gets U_xEmi from SBOCompany.UserName. A stored row keeps its
            ' saved value, and txt55 shows whichever applies.
            _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
        End If
    End Sub

    ''' <summary>
    ''' Must follow LoadDataSourceCompl, since it reads _DsCompl.TableName.
    ''' </summary>
    Private Sub SetDataSourceCompl()

        Me.txt53.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracAd")
        Me.txt54.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracSer")
        Me.txt55.DataBind.SetBound(True, _DsCompl.TableName, "U_xEmi")
        Me.txt56.DataBind.SetBound(True, _DsCompl.TableName, "U_origCalc")
        Me.txt57.DataBind.SetBound(True, _DsCompl.TableName, "U_destCalc")
        Me.txt58.DataBind.SetBound(True, _DsCompl.TableName, "U_xObs")
    End Sub

    ''' <summary>
    ''' Lists the columns bound in SetDataSourceCompl plus the two keys. U_xObs also appears in the
    ''' identification map, but here it belongs to the complement table.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of CrudUserTable.FieldType)

        Return New List(Of CrudUserTable.FieldType) From {
            New CrudUserTable.FieldType("U_xCaracAd", GetType(String), False),
            New CrudUserTable.FieldType("U_xCaracSer", GetType(String), False),
            New CrudUserTable.FieldType("U_xEmi", GetType(String), False),
            New CrudUserTable.FieldType("U_origCalc", GetType(String), False),
            New CrudUserTable.FieldType("U_destCalc", GetType(String), False),
            New CrudUserTable.FieldType("U_xObs", GetType(String), False),
            New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }
    End Function

    ''' <summary>
    ''' Delivery forecast block: same create-once, query and seed cycle.
    ''' </summary>
    Private Sub LoadDataSourcePrevEnt()

        If _DsPrevEnt Is Nothing Then
            _DsPrevEnt = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PREVENT")
        End If

        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        _DsPrevEnt.Query(GetConditionsDoc)

        If _DsPrevEnt.Size = 0 Then
            _DsPrevEnt.InsertRecord(0)
            _DsPrevEnt.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsPrevEnt.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' Both type columns start at "0" on a new row, so txt60 and txt63 show a set value
            ' rather than blank.
            _DsPrevEnt.SetValue("U_tpPer", 0, "0")
            _DsPrevEnt.SetValue("U_tpHor", 0, "0")
        End If
    End Sub

    ''' <summary>
    ''' Must follow LoadDataSourcePrevEnt. It binds a period type with its two dates (txt60 to
    ''' txt62) and an hour type with its two hours (txt63 to txt65).
    ''' </summary>
    Private Sub SetDataSourcePrevEnt()

        Me.txt60.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_tpPer")
        Me.txt61.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_d1")
        Me.txt62.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_d2")
        Me.txt63.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_tpHor")
        Me.txt64.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_h1")
        Me.txt65.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_h2")
        ' txt70 to txt72 bind to the same source as the items above, despite the jump in item
        ' numbering.
        Me.txt70.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xOrig")
        Me.txt71.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xDest")
        Me.txt72.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xRota")
    End Sub

End Class
End Namespace
