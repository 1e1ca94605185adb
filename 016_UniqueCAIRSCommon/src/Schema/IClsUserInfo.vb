' Site limit and system administrator field names, optionally table-qualified, plus the
' ExcludeDisabledSearch item.
Namespace Schema
Public Interface IClsUserInfo

    Function FnLimitBySite(Optional ByVal includeTableName As Boolean = False) As String
    Function FnIsSystemAdministrator(Optional ByVal includeTableName As Boolean = False) As String
    Function ExcludeDisabledSearch() As Unique.Utilities.Search.Item

End Interface
End Namespace
