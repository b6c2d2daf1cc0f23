' Creates and adjusts user-defined tables and fields through the SAPbobsCOM metadata API on the
' shared _Company connection. They cover CT-e corrections, air-transport dangerous goods,
' containers and their seals, plus extra columns on OINV, OCPR and existing CT-e tables. Each
' Create method that owns a new table first registers it with UserTableController.AddUserTableMD,
' then fills a fresh UserFieldsMD per column and hands it to UserFieldsMDHelper.AddIfNotExists.
' The Change methods instead look up an existing field's ID with UserTableController.GetFieldID,
' load it with GetByKey and update only its Size, throwing if the update fails. Methods that add
' to or change tables they do not create rely on those tables already existing.
Imports Norritec.CTe.Helpers

Namespace Controllers
  Partial Public Class VersionController

    ''' <summary>
    ''' Creates the CT-e correction table, in which each row records one change. The columns are the
    ''' group and field changed, the new value, the index of the repeated item, and the code of the
    ''' event row the change belongs to.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_INFCORRECAO()

      Dim _Table As String = "LORLEZA_CTE_INFCORRECAO"

      ' The table is registered before any field because every UserFieldsMD below names it in
      ' TableName. bott_NoObject leaves it as a plain table that is not bound to a user-defined
      ' object.
      UserTableController.AddUserTableMD(_Company, _Table, "CC-e CT-e - Correções", SAPbobsCOM.BoUTBTableType.bott_NoObject)

      ' A new metadata object is fetched for each field so that no setting of the previous field,
      ' such as EditSize, SubType, ValidValues or DefaultValue, carries over into the next one.
      Dim _newUserField As SAPbobsCOM.UserFieldsMD = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "grupoAlterado"
        .Description = "Grupo alterado"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "campoAlterado"
        .Description = "Nome campo modificado"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "valorAlterado"
        .Description = "Valor de alteração"
        ' valorAlterado is a memo with no EditSize, so a corrected value is not cut to a fixed
        ' width the way the two 20-character alpha columns before it are.
        .Type = SAPbobsCOM.BoFieldTypes.db_Memo
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "nroItemAlterado"
        .Description = "Indice do valor alterado"
        ' Optional numeric index of up to 10 digits, so rows that correct a single non-repeating
        ' field can leave it empty.
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        .EditSize = 10
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "CodeCCeCTe"
        .Description = "Código do evento CCe"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Holds the 8-character code of the event row, so several correction rows can point at the
        ' same event.
        .EditSize = 8
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

    End Sub

    ''' <summary>
    ''' Adds to OINV a 44-character field, which is the fixed length of a CT-e access key.
    ''' </summary>
    Private Sub Create_Fields_OINV()
      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      With _newUserField
        .TableName = "OINV"
        .Name = "LORLEZA_CHV_CTE"
        .Description = "Chave de acesso do CT-e"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 44
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    Private Sub Create_Fields_OCPR()
      Dim _newUserField As SAPbobsCOM.UserFieldsMD = Nothing

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      '' Campo: "LORLEZA_CTe_RecebeCTe";

      With _newUserField
        .TableName = "OCPR"
        .Name = "LORLEZA_CTe_RecebeCTe"
        .Description = "Recebe XML de CT-e?"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 1
        ' Because the field is mandatory with default "N", records that never set it read as "N"
        ' rather than empty.
        .DefaultValue = "N"
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
        ' ValidValues starts on one current entry, and each Add() stores that entry and opens the
        ' next. "Y" is filled and stored, then "N" fills the new entry. No Add() follows the last
        ' value, because that would leave an extra empty choice.
        .ValidValues.Description = "Sim" : .ValidValues.Value = "Y" : .ValidValues.Add()
        .ValidValues.Description = "Não" : .ValidValues.Value = "N"


        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    ''' <summary>
    ''' Adds versaoEvento to the existing event-return table. Since it is mandatory with default
    ''' "2.00", event rows that do not set it carry that version.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_RETEVECTE_2()
      Dim _Table As String = "LORLEZA_CTE_RETEVECTE"
      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      '' Campo: "versaoEvento";

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "versaoEvento"
        .Description = "Versão Evento"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
        .DefaultValue = "2.00"
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    ''' <summary>
    ''' Adds an optional 254-character CodigoFuso field to the configuration table to hold a time
    ''' zone code.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_CONFIG_2()
      Dim _Table As String = "LORLEZA_CTE_CONFIG"

      Dim _newUserField As SAPbobsCOM.UserFieldsMD = Nothing
      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "CodigoFuso"
        .Description = "Código do Fuso Horário"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 254
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    ''' <summary>
    ''' Extends the CT-e identification table with a globalized CT-e flag, the taker's IE indicator,
    ''' the cargo value for averbação, globalized notes and a multimodal CT-e key.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_IDE_2()
      Dim _Table As String = "LORLEZA_CTE_IDE"
      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "indGlobalizado"
        .Description = "Indicador CT-e Globalizado"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 1
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO

        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      With _newUserField
        .TableName = _Table
        .Name = "indIEToma"
        .Description = "Ind papel tomador prest serv"
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        .EditSize = 5
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tYES
        ' The default -1 is the "identify automatically" choice, so an untouched row takes that
        ' path instead of a fixed taker role. The other allowed values are 1, 2 and 9; 9 is last
        ' and so has no Add() after it.
        .DefaultValue = -1 'Identificar Automaticamente
        .ValidValues.Description = "Identificar Automaticamente" : .ValidValues.Value = "-1" : .ValidValues.Add()
        .ValidValues.Description = "Contribuinte ICMS" : .ValidValues.Value = "1" : .ValidValues.Add()
        .ValidValues.Description = "Contribuinte Isento" : .ValidValues.Value = "2" : .ValidValues.Add()
        .ValidValues.Description = "Não Contribuinte" : .ValidValues.Value = "9"

        UserFieldsMDHelper.AddIfNotExists(_newUserField)

      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "vCargaAverb"
        .Description = "Valor Carga Averbação"
        .Type = SAPbobsCOM.BoFieldTypes.db_Float
        ' st_Sum makes this float an amount field, shown with amount decimals rather than quantity
        ' decimals.
        .SubType = SAPbobsCOM.BoFldSubTypes.st_Sum
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "xObs"
        .Description = "Obs. CT-e Globalizado"
        .Type = SAPbobsCOM.BoFieldTypes.db_Memo
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "chCTeMM"
        .Description = "Chave do CT-e Multimodal"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Same 44-character width as the access key field added to OINV.
        .EditSize = 44
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

    End Sub

    Private Sub Change_Fields_LORLEZA_CTE_PREVENT()
      Dim cField As Integer

      ' The lookup uses the "@"-prefixed name that user tables carry in the database, while the
      ' Create methods pass the bare table name.
      cField = UserTableController.GetFieldID(_Company, "@LORLEZA_CTE_PREVENT", "xOrig")

      If cField <> -1 Then
        Dim _newUserField As SAPbobsCOM.UserFieldsMD

        _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        ' GetByKey loads the field's current definition so that Update changes only Size and keeps
        ' every other setting. If GetByKey returns False, the field is left as it is.
        If _newUserField.GetByKey("@LORLEZA_CTE_PREVENT", cField) = True Then
          _newUserField.Size = 60
          ' A failed Update throws with the last error text, which stops the method before xDest
          ' is handled.
          If _newUserField.Update() <> 0 Then Throw New Exception(_Company.GetLastErrorDescription())
        End If
        Helpers.ComObjectHelper.Release(_newUserField)
      End If

      ' xDest is resized the same way, whether or not xOrig was found.
      cField = UserTableController.GetFieldID(_Company, "@LORLEZA_CTE_PREVENT", "xDest")

      If cField <> -1 Then
        Dim _newUserField As SAPbobsCOM.UserFieldsMD

        _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        If _newUserField.GetByKey("@LORLEZA_CTE_PREVENT", cField) = True Then
          _newUserField.Size = 60
          If _newUserField.Update() <> 0 Then Throw New Exception(_Company.GetLastErrorDescription())
        End If
      End If
    End Sub

    Private Sub Change_Fields_LORLEZA_CTE_IDDOCANTPAP()
      Dim cField As Integer

      ' Same pattern as @LORLEZA_CTE_PREVENT: only an existing nDoc is resized, to 30.
      cField = UserTableController.GetFieldID(_Company, "@LORLEZA_CTE_IDDOCANTPAP", "nDoc")

      If cField <> -1 Then
        Dim _newUserField As SAPbobsCOM.UserFieldsMD

        _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
        If _newUserField.GetByKey("@LORLEZA_CTE_IDDOCANTPAP", cField) = True Then
          _newUserField.Size = 30
          ' If Update fails, the method throws with the last error text and nDoc keeps its
          ' previous size.
          If _newUserField.Update() <> 0 Then Throw New Exception(_Company.GetLastErrorDescription())
        End If
      End If
    End Sub

    ''' <summary>
    ''' Creates the table for air-transport dangerous goods lines. Each row holds a UN number, total
    ''' packages, total quantity of dangerous articles, a unit code, and the DocEntry/ObjType pair
    ''' of the owning document.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_PERIAEREO()

      Dim _Table As String = "LORLEZA_CTE_PERIAEREO"

      UserTableController.AddUserTableMD(_Company, _Table, "Produtos perigos (ONU) Aéreo", SAPbobsCOM.BoUTBTableType.bott_NoObject)

      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "nONU"
        .Description = "Número ONU/UN"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Four characters, the width of a UN number.
        .EditSize = 4
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "qTotEmb"
        .Description = "Qtd. total volumes"
        ' qTotEmb is stored as text of up to 20 characters, while qTotProd below is a float with
        ' st_Quantity, shown with quantity decimals.
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "qTotProd"
        .Description = "Qtd. total artigos perigosos"
        .Type = SAPbobsCOM.BoFieldTypes.db_Float
        .SubType = SAPbobsCOM.BoFldSubTypes.st_Quantity
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "uniAP"
        .Description = "Unidade de medida"
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        ' st_None is set explicitly, so this 5-digit numeric holds a plain unit code rather than a
        ' formatted amount or quantity.
        .SubType = SAPbobsCOM.BoFldSubTypes.st_None
        .EditSize = 5
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        ' DocEntry and ObjType together identify the owning document, because a DocEntry number
        ' repeats across document types. Lookups need to filter on both columns.
        .Name = "DocEntry"
        .Description = "Numerador NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        .EditSize = 10
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "ObjType"
        .Description = "Tipo NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 40
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    ''' <summary>
    ''' Container detail table. Seals in LORLEZA_CTE_AQ_LACRE refer to these rows.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_AQ_DETCONT()

      Dim _Table As String = "LORLEZA_CTE_AQ_DETCONT"

      UserTableController.AddUserTableMD(_Company, _Table, "Detalhamento dos Conteiners", SAPbobsCOM.BoUTBTableType.bott_NoObject)

      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      With _newUserField
        .TableName = _Table
        ' nCont identifies the container in up to 20 characters. Seal rows point at the container
        ' row by its Code, not by nCont.
        .Name = "nCont"
        .Description = "Identificação do Container"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "DocEntry"
        .Description = "Numerador NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        .EditSize = 10
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "ObjType"
        .Description = "Tipo NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 40
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With
    End Sub

    ''' <summary>
    ''' Creates the seal table. Each seal row links to one container row through CodeDetCont and
    ''' repeats the document's DocEntry and ObjType, so one container can carry many seals.
    ''' </summary>
    Private Sub Create_Fields_LORLEZA_CTE_AQ_LACRE()

      Dim _Table As String = "LORLEZA_CTE_AQ_LACRE"

      UserTableController.AddUserTableMD(_Company, _Table, "Lacres dos Conteiners", SAPbobsCOM.BoUTBTableType.bott_NoObject)

      Dim _newUserField As SAPbobsCOM.UserFieldsMD

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      With _newUserField
        .TableName = _Table
        .Name = "CodeDetCont"
        .Description = "Code Tab DetCont"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        ' Eight characters, the same width as CodeCCeCTe, holding the Code of a row in
        ' LORLEZA_CTE_AQ_DETCONT.
        .EditSize = 8
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        .Name = "nLacre"
        .Description = "Lacre"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 20
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)
      With _newUserField
        .TableName = _Table
        ' Repeating the document pair here lets all seals of a document be read without going
        ' through the container table.
        .Name = "DocEntry"
        .Description = "Numerador NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Numeric
        .EditSize = 10
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

      _newUserField = _Company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserFields)

      With _newUserField
        .TableName = _Table
        .Name = "ObjType"
        .Description = "Tipo NF"
        .Type = SAPbobsCOM.BoFieldTypes.db_Alpha
        .EditSize = 40
        .Mandatory = SAPbobsCOM.BoYesNoEnum.tNO
        UserFieldsMDHelper.AddIfNotExists(_newUserField)
      End With

    End Sub

  End Class
End Namespace
