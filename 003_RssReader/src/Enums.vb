''' <summary>
''' Values of the type filter, in the order of ComboBox_TypeFilter (All, New, Unread, Important,
''' Read).
''' </summary>
Public Enum filterType
    ALL = 0
    [NEW] = 1
    LATEST_UNREAD = 2
    FLAGGED_ITEM = 3
    UNREAD = 4
End Enum

''' <summary>
''' Values of the date filter in minutes; 0 keeps every date and 1 stands for "Today".
''' </summary>
Public Enum dateFilter
    DISABLED = 0
    ALL_DATES = 0
    WEEK = 1
End Enum

''' <summary>
''' C_Headline.m_nImportance as it is stored: 1 marks an important headline.
''' </summary>
Public Enum ImportanceType
    IMPORTANT = 1
End Enum

''' <summary>
''' Options > Browser: 0 is "Default browser".
''' </summary>
Public Enum browser
    INTERNAL = 0
End Enum
