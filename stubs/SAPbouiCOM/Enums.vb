' Stand-in for the SAP Business One UI API (SAPbouiCOM): its enumerations, with SAP's numbers where the add-on casts or compares numbers.

Public Enum BoEventTypes
    et_ALL_EVENTS = -1
    et_ITEM_PRESSED = 1
    et_KEY_DOWN = 2
    et_GOT_FOCUS = 3
    et_LOST_FOCUS = 4
    et_COMBO_SELECT = 5
    et_CLICK = 6
    et_DOUBLE_CLICK = 7
    et_MATRIX_LINK_PRESSED = 8
    et_VALIDATE = 10
    et_FORM_LOAD = 16
    et_FORM_UNLOAD = 17
    et_FORM_ACTIVATE = 18
    et_FORM_DEACTIVATE = 19
    et_FORM_CLOSE = 20
    et_FORM_RESIZE = 21
    et_PRINT = 24
    et_CHOOSE_FROM_LIST = 27
    et_RIGHT_CLICK = 28
    et_MENU_CLICK = 32
    et_FORM_DATA_ADD = 33
    et_FORM_DATA_UPDATE = 34
    et_FORM_DATA_DELETE = 35
    et_FORM_DATA_LOAD = 36
End Enum

Public Enum BoAppEventTypes
    aet_ShutDown = 1
    aet_CompanyChanged = 2
    aet_LanguageChanged = 3
    aet_ServerTerminition = 4
End Enum

Public Enum BoWindowsMessageType
    bo_WM_TIMER = 275
End Enum

Public Enum BoClientType
    ct_Desktop = 0
    ct_Browser = 1
End Enum

''' <summary>ts_REGULAR, ts_PLAIN, ts_MESSAGE and bts_* are names the add-on uses that the SDK lacks; they map to the plain styles.</summary>
Public Enum BoTextStyle
    ts_PLAIN_FONT = 0
    ts_BOLD = 1
    ts_ITALIC = 2
    ts_UNDERLINE = 4
    ts_REGULAR = 0
    ts_PLAIN = 0
    ts_MESSAGE = 0
    bts_Default = 0
    bts_Regular = 0
    bts_Bold = 1
    bts_Underline = 4
End Enum

Public Enum BoMessageTime
    bmt_Short = 5
    bmt_Medium = 20
    bmt_Long = 50
End Enum

Public Enum BoStatusBarMessageType
    smt_None = -1
    smt_Warning = 1
    smt_Error = 2
    smt_Success = 3
    smt_Info = 0
End Enum

''' <summary>dt_ALPHANUMERIC is a name the add-on uses that the SDK lacks: a short text.</summary>
Public Enum BoDataType
    dt_LONG_NUMBER = 0
    dt_SHORT_NUMBER = 1
    dt_QUANTITY = 2
    dt_PRICE = 3
    dt_RATE = 4
    dt_MEASURE = 5
    dt_SUM = 6
    dt_PERCENT = 7
    dt_LONG_TEXT = 8
    dt_SHORT_TEXT = 9
    dt_DATE = 10
    dt_ALPHANUMERIC = 9
End Enum

Public Enum BoScrollBars
    sb_None = 0
    sb_Horizontal = 1
    sb_Vertical = 2
    sb_Both = 3
End Enum

''' <summary>bt_Normal is a name the add-on uses that the SDK lacks: a caption button.</summary>
Public Enum BoButtonTypes
    bt_Caption = 0
    bt_Image = 1
    bt_Normal = 0
End Enum

Public Enum BoConditionOperation
    co_EQUAL = 1
End Enum

Public Enum BoConditionRelationship
    cr_NONE = 0
    cr_AND = 98
    cr_OR = 99
End Enum

Public Enum BoFormItemTypes
    it_BUTTON = 4
    it_STATIC = 8
    it_EDIT = 16
    it_FOLDER = 99
    it_COMBO_BOX = 113
    it_PICTURE = 117
    it_EXTEDIT = 118
    it_CHECK_BOX = 121
    it_GRID = 128
    it_WEB_BROWSER = 131
End Enum

''' <summary>ms_Regular is a name the add-on uses that the SDK lacks: one row at a time.</summary>
Public Enum BoMatrixSelect
    ms_None = 0
    ms_Auto = 1
    ms_Single = 2
    ms_Regular = 2
End Enum

''' <summary>cct_ChooseFromListCreationParams is a name the add-on uses that the SDK lacks.</summary>
Public Enum BoCreatableObjectType
    cot_MenuCreationParams = 3
    cot_ChooseFromListCreationParams = 4
    cct_ChooseFromListCreationParams = 4
End Enum

Public Enum BoMenuType
    mt_SEPERATOR = 0
    mt_STRING = 1
    mt_POPUP = 2
End Enum

Public Enum BoOrderType
    ot_SelectionOrder = 0
    ot_RowOrder = 1
End Enum

Public Enum BoSearchKey
    psk_ByValue = 0
    psk_ByDescription = 1
    psk_Index = 2
End Enum

Public Enum BoCellClickType
    ct_Regular = 0
    ct_Collapsed = 1
    ct_Linked = 2
End Enum

Public Enum BoFieldsType
    ft_NotDefined = 0
    ft_AlphaNumeric = 1
    ft_Integer = 2
    ft_Text = 3
    ft_Date = 4
    ft_Float = 5
End Enum

Public Enum BoFormBorderStyle
    fbs_Sizable = 0
    fbs_FixedNoTitle = 3
    fbs_Fixed = 4
    fbs_Floating = 6
End Enum

Public Enum BoFormMode
    fm_FIND_MODE = 0
    fm_OK_MODE = 1
    fm_UPDATE_MODE = 2
    fm_ADD_MODE = 3
End Enum

Public Enum BoGridColumnType
    gct_EditText = 0
    gct_ComboBox = 1
    gct_CheckBox = 2
End Enum

Public Enum BoLinkedObject
    lf_BusinessPartner = 2
End Enum

Public Enum BoModifiersEnum
    mt_None = 0
    mt_SHIFT = 1
    mt_CTRL = 2
    mt_ALT = 4
End Enum
