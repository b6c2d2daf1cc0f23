' Loads, binds and maps the Rem, Exped, Receb and Dest party records of the current document on
' the form. Each Load method adds its DBDataSource once, queries it with the shared _ConditionsDoc
' filter, and seeds an empty row linked to the document by U_DocEntry and U_ObjType when nothing
' is stored. Only the Rem load also fills that new row from the document, the business partner
' master record and the ship-to address. A SetDataSource method binds text fields to the table's
' columns and needs its Load method to run first, because it reads the data source's TableName.
' The GetFieldsMap methods describe the same columns, with types, for CrudUserTable.
Option Explicit On
Imports Norritec.CTe.Models
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Fills _DsRem with the stored Rem row for the document, or builds a default row when none is
    ''' stored yet.
    ''' </summary>
    Private Sub LoadDataSourceRem()
        ' Creates the data source only on the first call, so later reloads reuse the same object
        ' and the fields bound to its table.
        If _DsRem Is Nothing Then
            _DsRem = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_REM")
        End If
        ' An empty identification source means no document is loaded, so the query is skipped. The
        ' data source still exists at this point, so binding can run afterwards.
        If _DsIde.Size = 0 Then Exit Sub
        ' Query replaces the rows in _DsRem with those matching _ConditionsDoc.
        _DsRem.Query(_ConditionsDoc)
        ' Defaults are written only when nothing is saved, so a stored row is never overwritten on
        ' reload.
        If _DsRem.Size = 0 Then
            ' Adds one blank row at position 0, and every SetValue below targets that index.
            _DsRem.InsertRecord(0)
            _DsRem.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsRem.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' Collection location starts as "0" whether or not the fields below are pre-filled.
            _DsRem.SetValue("U_locColeta", 0, "0")
            ' Pre-fills only when the identification's U_rem is "1" (trimmed, so padding is
            ' ignored) and SemRemetente is False. Otherwise the row keeps only its link columns
            ' and U_locColeta.
            If (_DsIde.GetValue("U_rem", 0).Trim = "1") And (_Config.SemRemetente = False) Then
                ' CNPJ is always written from TaxId0 with special characters stripped, even when
                ' the result is empty.
                _DsRem.SetValue("U_CNPJ", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId0, Nothing))
                ' CPF is filled from TaxId4 only when the raw TaxId0 is null or empty, so a
                ' document that has a CNPJ leaves CPF blank.
                If String.IsNullOrEmpty(_Doc.TaxExtension.TaxId0) Then
                    _DsRem.SetValue("U_CPF", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId4, Nothing))
                End If
                ' State registration is stripped and upper-cased, so a lowercase letter in TaxId1
                ' is stored in capitals.
                _DsRem.SetValue("U_IE", 0, StringHelper.RemoveSpecialChars(_Doc.TaxExtension.TaxId1, Nothing).ToUpper)
                ' Keeps at most the first 60 characters of the name. A 75-character name is cut to
                ' 60, and a shorter one is kept whole.
                _DsRem.SetValue("U_xNome", 0, Mid(_Doc.CardName, 1, 60))
                ' Loads the partner master record only to read contact data. If GetByKey fails,
                ' U_CardCode, U_fone and U_email stay blank.
                Dim BP As BusinessPartners = Me.SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)
                If BP.GetByKey(_Doc.CardCode) Then
                    _DsRem.SetValue("U_CardCode", 0, _Doc.CardCode)
                    ' GetPhone decides which of Phone1 or Phone2 is stored, according to the
                    ' TelefonePN setting.
                    _DsRem.SetValue("U_fone", 0, GetPhone(Config.TelefonePN, BP.Phone1, BP.Phone2))
                    _DsRem.SetValue("U_email", 0, BP.EmailAddress)
                End If
                ' Releases the COM object whether or not the partner was found, so the DI API
                ' object is not kept alive by the form.
                Helpers.ComObjectHelper.Release(BP)
                BP = Nothing
                ' Address columns are filled only when the document has an address extension.
                ' Otherwise they stay blank.
                If _Doc.AddressExtension IsNot Nothing Then
                    ' Street type and street are joined with one space, so "Rua" and "Augusta"
                    ' give "Rua Augusta". An empty type leaves a leading space.
                    _DsRem.SetValue("U_xLgr", 0, $"{_Doc.AddressExtension.ShipToAddressType} {_Doc.AddressExtension.ShipToStreet}")
                    _DsRem.SetValue("U_nro", 0, _Doc.AddressExtension.ShipToStreetNo)
                    _DsRem.SetValue("U_xCpl", 0, _Doc.AddressExtension.ShipToBuilding)
                    _DsRem.SetValue("U_xBairro", 0, _Doc.AddressExtension.ShipToBlock)
                    ' Postal code is stored without separators.
                    _DsRem.SetValue("U_CEP", 0, StringHelper.RemoveSpecialChars(_Doc.AddressExtension.ShipToZipCode, Nothing))
                    ' Only the exact code "BR" takes the domestic branch. Any other value,
                    ' including an empty one, is treated as foreign.
                    If _Doc.AddressExtension.ShipToCountry = "BR" Then
                        ' Fixed country code and name for the domestic case.
                        _DsRem.SetValue("U_cPais", 0, "1058")
                        _DsRem.SetValue("U_xPais", 0, "Brasil")
                        _DsRem.SetValue("U_UF", 0, _Doc.AddressExtension.ShipToState)
                        ' The municipality is looked up by ShipToCounty. Any exception from the
                        ' lookup, or from reading its result, is swallowed, and the municipality
                        ' columns keep whatever they held.
                        Try
                            Dim County As IBGECountyModel = IBGECountyController.GetIBGECounty(_Doc.AddressExtension.ShipToCounty)
                            _DsRem.SetValue("U_cMun", 0, County.CountyCode)
                            _DsRem.SetValue("U_xMun", 0, County.CountyName)
                        Catch

                        End Try
                    Else
                        ' Foreign addresses get fixed UF, municipality code and municipality name.
                        ' U_cPais and U_xPais are not set in this branch, so they stay blank.
                        _DsRem.SetValue("U_UF", 0, "EX")
                        _DsRem.SetValue("U_cMun", 0, "9999999")
                        _DsRem.SetValue("U_xMun", 0, "EXTERIOR")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the Rem text fields by column name. This must run after LoadDataSourceRem, because
    ''' _DsRem is Nothing before then. U_locColeta, U_DocEntry and U_ObjType are not bound here.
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
        ' The partner code is bound as well, so a partner chosen on the form is saved in the same
        ' row.
        txtPNR.DataBind.SetBound(True, _DsRem.TableName, "U_CardCode")
    End Sub

    ''' <summary>
    ''' Builds a new list on each call, listing the Rem columns with their .NET types for
    ''' CrudUserTable. The third argument is True only for U_DocEntry and U_ObjType, the two columns
    ''' that link the row to the document.
    ''' </summary>
    Private Function GetFieldsMapRem() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)
        FieldsMap.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xFant", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False))
        ' Included although it has no bound field, so the default written by LoadDataSourceRem
        ' belongs to the mapped columns.
        FieldsMap.Add(New CrudUserTable.FieldType("U_locColeta", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
        ' Mapped as Integer because it holds the document's DocEntry number. All other columns are
        ' strings.
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return FieldsMap
    End Function

    ''' <summary>
    ''' Same load pattern as Rem, but a new row gets only its link columns and everything else is
    ''' left for the user.
    ''' </summary>
    Private Sub LoadDataSourceExped()
        If _DsExped Is Nothing Then
            _DsExped = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_EXPED")
        End If
        If _DsIde.Size = 0 Then Exit Sub
        _DsExped.Query(_ConditionsDoc)
        If _DsExped.Size = 0 Then
            _DsExped.InsertRecord(0)
            _DsExped.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsExped.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same column names as Rem, except that no field is bound to U_xFant.
    ''' LoadDataSourceExped must run first.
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
    ''' Same columns as the Exped bindings plus the two link columns. Unlike the Rem map, it has no
    ''' U_xFant or U_locColeta.
    ''' </summary>
    Private Function GetFieldsMapExped() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)
        FieldsMap.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return FieldsMap
    End Function

    ''' <summary>
    ''' Same load pattern as Exped. A new row is linked to the document and has no other defaults.
    ''' </summary>
    Private Sub LoadDataSourceReceb()
        If _DsReceb Is Nothing Then
            _DsReceb = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_RECEB")
        End If
        If _DsIde.Size = 0 Then Exit Sub
        _DsReceb.Query(_ConditionsDoc)
        If _DsReceb.Size = 0 Then
            _DsReceb.InsertRecord(0)
            _DsReceb.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsReceb.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Binds the same column set as Exped. LoadDataSourceReceb must have created _DsReceb first.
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

    ''' <summary>
    ''' Column list identical to the Exped map. Only U_DocEntry and U_ObjType carry the True flag.
    ''' </summary>
    Private Function GetFieldsMapReceb() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)
        FieldsMap.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_IE", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xNome", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_fone", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_email", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xLgr", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xCpl", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xBairro", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xMun", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CEP", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_UF", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_cPais", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_xPais", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CardCode", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return FieldsMap
    End Function

    ''' <summary>
    ''' Same load pattern, with one extra default for the delivery location.
    ''' </summary>
    Private Sub LoadDataSourceDest()
        If _DsDest Is Nothing Then
            _DsDest = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_DEST")
        End If
        If _DsIde.Size = 0 Then Exit Sub
        _DsDest.Query(_ConditionsDoc)
        If _DsDest.Size = 0 Then
            _DsDest.InsertRecord(0)
            _DsDest.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsDest.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' Delivery location starts as "0", the same way U_locColeta does for Rem.
            _DsDest.SetValue("U_locEntrega", 0, "0")
        End If
    End Sub

End Class
End Namespace
