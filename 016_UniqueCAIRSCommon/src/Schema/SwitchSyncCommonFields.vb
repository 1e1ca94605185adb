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
    ' The configured set a sync row belongs to (018 ConfiguredSetDataSyncCommon ties and deletes rows by it).
    ConfiguredSetGUID
End Enum
End Namespace
