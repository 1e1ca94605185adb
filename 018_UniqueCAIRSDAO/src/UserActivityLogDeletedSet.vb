' Sets up a list-only data access object over the deleted user activity log view. Rows are sorted
' newest first by appending " DESC" to the activity date primary sort field, and no insert/update
' display is configured.
Imports Unique.CAIRS.Common.Schema.View

Public Class UserActivityLogDeletedSet
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.UserActivityLogDeletedSet(), "UserActivityLogDeletedSet")
        helper.PrimarySortField = UserActivityLogDeletedSetList.Fields.Activity_Date.ToString() & " DESC"
        helper.SourceSchema = New UserActivityLogDeletedSetList
        helper.Displays.List = "UserActivityLogDeletedSet.List"
        Return helper
    End Function

End Class
