' Stand-in for the SAP Business One DI API: the enumerations the add-on uses, with SAP's numbers
' where the add-on compares or casts them (document object codes, dst_HANADB, cancel status).

Public Enum BoObjectTypes
    oBusinessPartners = 2
    oUsers = 12
    oInvoices = 13
    oCreditNotes = 14
    oDeliveryNotes = 15
    oReturns = 16
    oPurchaseInvoices = 18
    oPurchaseCreditNotes = 19
    oPurchaseDeliveryNotes = 20
    oPurchaseReturns = 21
    oUserFields = 152
    ''' <summary>The add-on's own name for the user field metadata object.</summary>
    oUserFieldsMD = 152
    oUserTables = 153
    oUserQueries = 160
    oQueryCategories = 167
    oFormattedSearches = 170
    BoRecordset = 300
End Enum

Public Enum BoYesNoEnum
    tNO = 0
    tYES = 1
End Enum

Public Enum BoDataServerTypes
    dst_MSSQL = 1
    dst_HANADB = 9
End Enum

Public Enum BoUTBTableType
    bott_NoObject = 0
End Enum

Public Enum BoFormattedSearchActionEnum
    bofsaNone = 0
    bofsaValidValues = 1
    bofsaQuery = 2
End Enum

Public Enum BoAddressType
    bo_ShipTo = 0
    bo_BillTo = 1
End Enum

Public Enum BoMsgRcpTypes
    rt_InternalUser = 0
End Enum

Public Enum ServiceTypes
    MessagesService = 1
End Enum

Public Enum MessagesServiceDataInterfaces
    msdiMessage = 0
End Enum

Public Enum CancelStatusEnum
    csYes = 0
    csNo = 1
    csCancellation = 2
End Enum
