' Declares two integer enumerations: one numbers sheet, subset, view, resource, callout block and
' database events, and the other holds values that each set a single bit.
Namespace ACSMCOMPONENTS18Lib
    ''' <summary>
    ''' Values run 0 to 27 with no gaps, so each begin, failed and complete set for init-new and
    ''' load is three adjacent codes.
    ''' </summary>
    Public Enum __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001
        SHEET_ADDED = 0
        SHEET_DELETED = 1
        SHEET_SUBSET_CREATED = 2
        SHEET_SUBSET_DELETED = 3
        SHEET_SELECTION_SET_CREATED = 4
        SHEET_SELECTION_SET_DELETED = 5
        SHEET_VIEW_CREATED = 6
        SHEET_VIEW_DELETED = 7
        SHEET_VIEW_CATEGORY_CREATED = 8
        SHEET_VIEW_CATEGORY_DELETED = 9
        MODEL_RESOURCE_ADDED = 10
        MODEL_RESOURCE_DELETED = 11
        CALLOUT_BLOCK_ADDED = 12
        CALLOUT_BLOCK_DELETED = 13
        SHEETS_RENUMBERED = 14
        ACSM_DATABASE_CREATED = 15
        ACSM_DATABASE_OPENED = 16
        ACSM_DATABASE_IS_CLOSING = 17
        ACSM_DATABASE_WATCH_ERROR = 18
        ACSM_DATABASE_LOCKED = 19
        ACSM_DATABASE_UNLOCKED = 20
        ACSM_DATABASE_CHANGED = 21
        ACSM_DATABASE_INITNEW_BEGIN = 22
        ACSM_DATABASE_INITNEW_FAILED = 23
        ACSM_DATABASE_INITNEW_COMPLETE = 24
        ACSM_DATABASE_LOAD_BEGIN = 25
        ACSM_DATABASE_LOAD_FAILED = 26
        ACSM_DATABASE_LOAD_COMPLETE = 27
    End Enum

    ''' <summary>
    ''' Apart from EMPTY at 0, each value is a distinct power of two, so values combined with Or
    ''' stay separable: CUSTOM_SHEET_PROP Or IS_CHILD gives 10.
    ''' </summary>
    Public Enum __MIDL___MIDL_itf_AcSmComponents_0000_0011_0001
        EMPTY = 0
        CUSTOM_SHEETSET_PROP = 1
        CUSTOM_SHEET_PROP = 2
        CUSTOM_SUBSET_PROP = 4
        IS_CHILD = 8
    End Enum
End Namespace
