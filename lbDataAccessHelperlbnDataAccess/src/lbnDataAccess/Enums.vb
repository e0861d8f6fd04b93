' Canonical enums of the data-binding framework. Callers that wrote other member names are pointed
' at these members file by file.

Public Enum lbeEditorType
    TextBox = 0
    ComboBox = 1
    CheckBox = 2
    Numeric = 3
    DateTime = 4
    Label = 5
End Enum

Public Enum lbeEditorValueType
    [String] = 0
    [Integer] = 1
    Number = 2
    [Date] = 3
End Enum

Public Enum lbeAutoSizeOption
    None = 0
    Width = 1
    Height = 2
    Both = 3
End Enum

Public Enum lbeCharCase
    Normal = 0
    Upper = 1
    Lower = 2
End Enum

Public Enum lbeEditStatus
    esNone = 0
    esNew = 1
    esModify = 2
    esSearch = 3
    esBrowse = 4
End Enum

Public Enum lbeRecordState
    rsUnknown = 0
    rsAdded = 1
    rsModified = 2
    rsDeleted = 3
End Enum

Public Enum lbeButtonType
    btNone = 0
    btNew = 1
    btModify = 2
    btSearch = 3
    btSave = 4
    btCancel = 5
    btDelete = 6
End Enum

Public Enum lbeExpandEditStatus
    add = 1
    modify = 2
    dsInsert = add
    dsDelete = putToRecycle
    putToRecycle = 5
    restoreFromRecycle = 6
    deleteFromRecycle = 7
End Enum

Public Enum lbeRecentDateRange
    None = 0
    Today = 1
    ThisMonth = 2
    LastMonth = 3
    LastDays_30 = 4
    MonthRange = 5
    CustomRange = 6
    All = 7
End Enum

''' <summary>How a field's value is held and written.</summary>
Public Enum MyDataCategory
    General = 0
    Numeric = 1
    [Integer] = 2
    Money = 3
    [Date] = 4
    DateTime = 5
    Flag = 6
    Binary = 7
    Image = 8
    Identity = 9
    CDC_str_Compress = 10
    CDC_str_DESEncrypto = 11
End Enum

''' <summary>Data types of stored-procedure parameters (CProcParam.MyDataType).</summary>
Public Enum MyDataTEnum
    lbeDataT_Bit
    lbeDataT_Boolean
    lbeDataT_date
    lbeDataT_DateTime
    lbeDataT_DefaultVal
    lbeDataT_LongByteArr
    lbeDataT_NClob
    lbeDataT_NText
    lbeDataT_short
    lbeDataT_ShortDesc
    lbeDataT_single
    lbeDataT_Long
    lbeDataT_Double
    lbeDataT_int64
    lbeDataT_StrUnicode_LongText
End Enum

Public Enum lbeTableFieldType
    None = 0
    TableField = 1
End Enum

Public Enum lbeFieldCategory
    Normal = 0
    OnlyWhereFiled = 1
End Enum

''' <summary>How a field's editor width is set: by its text, or the fixed width given.</summary>
Public Enum lbeEditorWidthMode
    lbeAutoWidth = 0
    lbeFixWidth = 1
End Enum

''' <summary>How a field's editor height is set: one line, or the fixed height given.</summary>
Public Enum lbeEditorHeightMode
    lbeAutoHeight = 0
    lbeFixHeight = 1
End Enum
