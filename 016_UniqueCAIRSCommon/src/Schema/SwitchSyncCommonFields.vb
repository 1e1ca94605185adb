Namespace Schema
''' <summary>
''' Values follow declaration order, 0 to 4. Reordering the members changes any value stored or
''' compared as a number.
''' </summary>
Public Enum SwitchSyncCommonFields
    GUID
    SyncProjectGUID
    Processing_State
    Record_State
    Status
End Enum
End Namespace
