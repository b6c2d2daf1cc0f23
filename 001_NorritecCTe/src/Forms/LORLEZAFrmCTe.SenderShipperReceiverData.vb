' Loads, prefills and binds the per-document data sources for four party tables on the CTe form,
' and supplies the combo options and column maps for the scheduling fields. Each LoadDataSource*
' method creates its DBDataSource the first time it is called and queries it with
' GetConditionsDoc(). When nothing is stored yet, it inserts one row keyed by _Doc.DocEntry and
' _Doc.DocObjectCodeEx. The matching SetDataSource* method binds form items to that data source's
' columns, so Load must run first. The GetFieldsMap* lists give each table's columns with their
' .NET types.
Option Explicit On

Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Enums
Imports Norritec.CTe.Models
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Entities.Crud

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Builds a new column list on each call, flagging only U_DocEntry and U_ObjType with True;
    ''' these are the same two columns the Load methods fill from _Doc. U_h1 and U_h2 are typed as
    ''' Date, like U_d1 and U_d2, so time values travel as Date.
    ''' </summary>
    Private Function GetFieldsMapPrevEnt() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim targetFields As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType) From {
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpPer", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_d1", GetType(Date), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_d2", GetType(Date), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpHor", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_h1", GetType(Date), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_h2", GetType(Date), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xOrig", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xDest", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xRota", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

        Return targetFields
    End Function

    ''' <summary>
    ''' Fills combo txt60 with five period codes, "0" through "4", running from no defined date to a
    ''' period; it follows the same code scheme that AddValidValuesTpHor uses for time.
    ''' </summary>
    Private Sub AddValidValuesTpPer()
        txt60.SBOComboBox.ValidValues.Add("0", "Sem data definida")
        txt60.SBOComboBox.ValidValues.Add("1", "Na data")
        txt60.SBOComboBox.ValidValues.Add("2", "Até a data")
        txt60.SBOComboBox.ValidValues.Add("3", "A partir da data")
        txt60.SBOComboBox.ValidValues.Add("4", "No período")
    End Sub

    ''' <summary>
    ''' Fills combo txt63 with five time codes, "0" through "4", matching the layout of the period
    ''' codes: none, at, until, from, and an interval.
    ''' </summary>
    Private Sub AddValidValuesTpHor()
        txt63.SBOComboBox.ValidValues.Add("0", "Sem hora definida")
        txt63.SBOComboBox.ValidValues.Add("1", "No horário")
        txt63.SBOComboBox.ValidValues.Add("2", "Até o horário")
        txt63.SBOComboBox.ValidValues.Add("3", "A partir do horário")
        txt63.SBOComboBox.ValidValues.Add("4", "No intervalo de tempo")
    End Sub

#Region "Remetente"


    Private Sub LoadDataSourceRem()
        ' Creating the data source only when it is still Nothing lets repeated loads reuse one
        ' source instead of adding the same table to the form again.
        If _DsRem Is Nothing Then _DsRem = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_REM")
        ' With no identification row there are no document conditions to query, so the method
        ' stops, but _DsRem already exists; SetDataSourceRem can still read its TableName.
        If _DsIde.Size = 0 Then Return
        ' Query replaces the data source contents with the rows that match the current document's
        ' conditions.
        _DsRem.Query(GetConditionsDoc())

        ' Defaults are written only when the query found no row, so stored values are never
        ' overwritten by document data.
        If _DsRem.Size = 0 Then
            _DsRem.InsertRecord(0)
            _DsRem.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsRem.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' U_locColeta starts at "0" in every new default row, even when the prefill below is
            ' skipped.
            _DsRem.SetValue("U_locColeta", 0, "0")

            ' Prefill happens only when U_rem in the identification source is "1"; Trim is needed
            ' because DBDataSource values come back padded to the column width.
            If _DsIde.GetValue("U_rem", 0).Trim = "1" Then
                _DsRem.SetValue("U_CNPJ", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId0, Nothing))

                ' CPF is filled only when TaxId0 is empty, so a document with a CNPJ never also
                ' gets a CPF. For example, an empty TaxId0 and a TaxId4 of "123.456.789-00" give
                ' U_CPF equal to that value after RemoveSpecialChars.
                If String.IsNullOrEmpty(_Doc.TaxExtension.TaxId0) Then
                    _DsRem.SetValue("U_CPF", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId4, Nothing))
                End If

                ' IE is stripped and upper-cased, so a value with lowercase letters is stored in
                ' capitals.
                _DsRem.SetValue("U_IE", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId1, Nothing).ToUpper)
                ' Mid keeps at most the first 60 characters of CardName, and a shorter name passes
                ' through unchanged.
                _DsRem.SetValue("U_xNome", 0, Mid(_Doc.CardName, 1, 60))

                ' Card code, phone and e-mail come from the business partner master record. If
                ' GetByKey fails they stay empty, and so does the txtPNR binding. GetPhone chooses
                ' between Phone1 and Phone2 according to Config.TelefonePN.
                Dim bp As SAPbobsCOM.BusinessPartners = CType(SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners), SAPbobsCOM.BusinessPartners)
                If bp.GetByKey(_Doc.CardCode) Then
                    _DsRem.SetValue("U_CardCode", 0, _Doc.CardCode)
                    _DsRem.SetValue("U_fone", 0, GetPhone(Config.TelefonePN, bp.Phone1, bp.Phone2))
                    _DsRem.SetValue("U_email", 0, bp.EmailAddress)
                End If

                ' Address fields are copied only when the document has an address extension. The
                ' street line joins type and street with a space, so "Rua" and "Central" become
                ' "Rua Central".
                If _Doc.AddressExtension IsNot Nothing Then
                    _DsRem.SetValue("U_xLgr", 0, String.Format("{0} {1}", _Doc.AddressExtension.ShipToAddressType, _Doc.AddressExtension.ShipToStreet))
                    _DsRem.SetValue("U_nro", 0, _Doc.AddressExtension.ShipToStreetNo)
                    _DsRem.SetValue("U_xCpl", 0, _Doc.AddressExtension.ShipToBuilding)
                    _DsRem.SetValue("U_xBairro", 0, _Doc.AddressExtension.ShipToBlock)
                    _DsRem.SetValue("U_CEP", 0, StringHelper.RemoveSpecialChars(_Doc.AddressExtension.ShipToZipCode, Nothing))

                    ' For "BR" addresses the country gets the fixed code "1058" and the name
                    ' "Brasil", and the state comes from ShipToState.
                    If _Doc.AddressExtension.ShipToCountry = "BR" Then
                        _DsRem.SetValue("U_cPais", 0, "1058")
                        _DsRem.SetValue("U_xPais", 0, "Brasil")
                        _DsRem.SetValue("U_UF", 0, _Doc.AddressExtension.ShipToState)

                        ' CInt on ShipToCounty or the IBGE lookup can fail. The exception is
                        ' swallowed, so U_cMun and U_xMun stay empty while the rest of the row is
                        ' kept.
                        Try
                            Dim ibge As IBGECountyModel = IBGECountyController.GetIBGECounty(CInt(_Doc.AddressExtension.ShipToCounty))
                            _DsRem.SetValue("U_cMun", 0, ibge.CountyCode)
                            _DsRem.SetValue("U_xMun", 0, ibge.CountyName)

                        Catch ex As Exception

                        End Try

                    Else
                        ' Any country other than "BR" gets state "EX", county code "9999999" and
                        ' name "EXTERIOR"; U_cPais and U_xPais are left unset in this branch.
                        _DsRem.SetValue("U_UF", 0, "EX")
                        _DsRem.SetValue("U_cMun", 0, "9999999")
                        _DsRem.SetValue("U_xMun", 0, "EXTERIOR")
                    End If
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Binds the sender items to _DsRem columns. It reads _DsRem.TableName, so LoadDataSourceRem
    ''' must have created the data source first. U_locColeta is in the field map but has no item
    ''' bound here.
    ''' </summary>
    Private Sub SetDataSourceRem()
        txt80.DataBind.SetBound(True, _DsRem.TableName, "U_CNPJ")
        txt81.DataBind.SetBound(True, _DsRem.TableName, "U_CPF")
        txt82.DataBind.SetBound(True, _DsRem.TableName, "U_IE")
        txt83.DataBind.SetBound(True, _DsRem.TableName, "U_xNome")
        txt84.DataBind.SetBound(True, _DsRem.TableName, "U_xFant")
        txt85.DataBind.SetBound(True, _DsRem.TableName, "U_fone")
        txt86.DataBind.SetBound(True, _DsRem.TableName, "U_email")
        txt87.DataBind.SetBound(True, _DsRem.TableName, "U_xLgr")
        txt88.DataBind.SetBound(True, _DsRem.TableName, "U_nro")
        txt89.DataBind.SetBound(True, _DsRem.TableName, "U_xCpl")
        txt90.DataBind.SetBound(True, _DsRem.TableName, "U_xBairro")
        txt91.DataBind.SetBound(True, _DsRem.TableName, "U_cMun")
        txt92.DataBind.SetBound(True, _DsRem.TableName, "U_xMun")
        txt93.DataBind.SetBound(True, _DsRem.TableName, "U_CEP")
        txt94.DataBind.SetBound(True, _DsRem.TableName, "U_UF")
        txt95.DataBind.SetBound(True, _DsRem.TableName, "U_cPais")
        txt96.DataBind.SetBound(True, _DsRem.TableName, "U_xPais")

        ' txtPNR shows U_CardCode, which the default row fills only when the business partner
        ' lookup succeeded.
        txtPNR.DataBind.SetBound(True, _DsRem.TableName, "U_CardCode")

    End Sub

    ''' <summary>
    ''' Column map for the REM table. It includes U_locColeta, whose default "0" is set at load
    ''' time, and U_CardCode; only the two document key columns carry the True flag.
    ''' </summary>
    Private Function GetFieldsMapRem() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim targetFields As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType) From {
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CPF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_IE", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xFant", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_fone", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_email", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xLgr", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xCpl", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xBairro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_cMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CEP", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_UF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_cPais", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xPais", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_locColeta", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CardCode", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

        Return targetFields
    End Function

#End Region

#Region "LocColeta"

    ''' <summary>
    ''' Same lazy-create, query and default-row pattern as LoadDataSourceRem, but a new row receives
    ''' only the document keys, with nothing prefilled.
    ''' </summary>
    Private Sub LoadDataSourceLocColeta()
        If _DsLocColeta Is Nothing Then _DsLocColeta = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LOCCOLETA")
        If _DsIde.Size = 0 Then Return
        ' The same GetConditionsDoc() conditions are used as for the other tables, so every party
        ' table is looked up by the same document.
        _DsLocColeta.Query(GetConditionsDoc())

        If _DsLocColeta.Size = 0 Then
            _DsLocColeta.InsertRecord(0)
            _DsLocColeta.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsLocColeta.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' A narrower column set than the sender map, with no IE, phone, e-mail, CEP or country
    ''' columns; the document keys are again the only True-flagged entries.
    ''' </summary>
    Private Function GetFieldsMapLocColeta() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim targetFields As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType) From {
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CPF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xLgr", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xCpl", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xBairro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_cMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_UF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CardCode", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

        Return targetFields
    End Function

#End Region
#Region "Expedidor"

    Private Sub LoadDataSourceExped()
        If _DsExped Is Nothing Then _DsExped = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_EXPED")
        If _DsIde.Size = 0 Then Return
        _DsExped.Query(GetConditionsDoc())

        If _DsExped.Size = 0 Then
            _DsExped.InsertRecord(0)
            _DsExped.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsExped.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

        End If
    End Sub

    ''' <summary>
    ''' Binds shipper items to _DsExped. It depends on LoadDataSourceExped having created the data
    ''' source, because TableName is read from it. txtPNE carries U_CardCode.
    ''' </summary>
    Private Sub SetDataSourceExped()
        txt120.DataBind.SetBound(True, _DsExped.TableName, "U_CNPJ")
        txt121.DataBind.SetBound(True, _DsExped.TableName, "U_CPF")
        txt122.DataBind.SetBound(True, _DsExped.TableName, "U_IE")
        txt123.DataBind.SetBound(True, _DsExped.TableName, "U_xNome")
        txt124.DataBind.SetBound(True, _DsExped.TableName, "U_fone")
        txt125.DataBind.SetBound(True, _DsExped.TableName, "U_email")
        txt126.DataBind.SetBound(True, _DsExped.TableName, "U_xLgr")
        txt127.DataBind.SetBound(True, _DsExped.TableName, "U_nro")
        txt128.DataBind.SetBound(True, _DsExped.TableName, "U_xCpl")
        txt129.DataBind.SetBound(True, _DsExped.TableName, "U_xBairro")
        txt130.DataBind.SetBound(True, _DsExped.TableName, "U_cMun")
        txt140.DataBind.SetBound(True, _DsExped.TableName, "U_xMun")
        txt141.DataBind.SetBound(True, _DsExped.TableName, "U_CEP")
        txt142.DataBind.SetBound(True, _DsExped.TableName, "U_UF")
        txt143.DataBind.SetBound(True, _DsExped.TableName, "U_cPais")
        txt144.DataBind.SetBound(True, _DsExped.TableName, "U_xPais")

        txtPNE.DataBind.SetBound(True, _DsExped.TableName, "U_CardCode")

    End Sub

    ''' <summary>
    ''' Same columns as the sender map except U_xFant and U_locColeta, matching the items bound in
    ''' SetDataSourceExped.
    ''' </summary>
    Private Function GetFieldsMapExped() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim targetFields As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType) From {
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CNPJ", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CPF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_IE", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xNome", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_fone", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_email", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xLgr", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xCpl", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xBairro", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_cMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xMun", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CEP", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_UF", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_cPais", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xPais", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_CardCode", GetType(String), False),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True),
            New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True)
        }

        Return targetFields
    End Function

#End Region

#Region "Recebedor"

    Private Sub LoadDataSourceReceb()
        If _DsReceb Is Nothing Then _DsReceb = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_RECEB")
        If _DsIde.Size = 0 Then Return
        _DsReceb.Query(GetConditionsDoc())

        If _DsReceb.Size = 0 Then
            _DsReceb.InsertRecord(0)
            _DsReceb.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsReceb.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

        End If
    End Sub

    ''' <summary>
    ''' Binds receiver items to _DsReceb, so LoadDataSourceReceb must run first. Here U_CardCode
    ''' goes to txt166 rather than a separate partner field.
    ''' </summary>
    Private Sub SetDataSourceReceb()
        txt150.DataBind.SetBound(True, _DsReceb.TableName, "U_CNPJ")
        txt151.DataBind.SetBound(True, _DsReceb.TableName, "U_CPF")
        txt152.DataBind.SetBound(True, _DsReceb.TableName, "U_IE")
        txt153.DataBind.SetBound(True, _DsReceb.TableName, "U_xNome")
        txt154.DataBind.SetBound(True, _DsReceb.TableName, "U_fone")
        txt155.DataBind.SetBound(True, _DsReceb.TableName, "U_email")
        txt156.DataBind.SetBound(True, _DsReceb.TableName, "U_xLgr")
        txt157.DataBind.SetBound(True, _DsReceb.TableName, "U_nro")
        txt158.DataBind.SetBound(True, _DsReceb.TableName, "U_xCpl")
        txt159.DataBind.SetBound(True, _DsReceb.TableName, "U_xBairro")
        txt160.DataBind.SetBound(True, _DsReceb.TableName, "U_cMun")
        txt161.DataBind.SetBound(True, _DsReceb.TableName, "U_xMun")
        txt162.DataBind.SetBound(True, _DsReceb.TableName, "U_CEP")
        txt163.DataBind.SetBound(True, _DsReceb.TableName, "U_UF")
        txt164.DataBind.SetBound(True, _DsReceb.TableName, "U_cPais")
        txt165.DataBind.SetBound(True, _DsReceb.TableName, "U_xPais")
        txt166.DataBind.SetBound(True, _DsReceb.TableName, "U_CardCode")

    End Sub

#End Region

End Class
End Namespace
