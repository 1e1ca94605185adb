' Configures the base class for task list tasks with a list display, Task_Name as the primary
' sort, and TaskGroupGUID as the parent GUID field. Custom action keys are checked against the
' SelectByGroup key first. No insert/update display is set.
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CoreBase.DataObjectBase
Imports Unique.Framework.SQLQuery
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.DAO

''' <summary>
''' Data access for task-list tasks, listed by Task_Name. Each task is tied to its group
''' through TaskGroupGUID.
''' </summary>
Public Class SystemTaskListTasks
    Inherits DAOBase
#Region "    Construction    "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim p As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.SystemTaskListTasks, "SystemTaskListTasks")
        p.PrimarySortField = Common.Schema.SystemTaskListTasks.Fields.Task_Name.ToString
        p.SourceSchema = New Common.Schema.SystemTaskListTasks
        p.Displays.List = "SystemTaskListTasks.List"
        p.ParentGuidFieldName = Common.Schema.SystemTaskListTasks.Fields.TaskGroupGUID.ToString
        Return (p)
    End Function


#End Region

#Region " Manage Custom Action "


    ''' <summary>
    ''' Only keys other than "SystemTaskListTasks.SELECT.SelectByGroup" reach the base handler. That
    ''' key is matched here, so the base class never sees it.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "SystemTaskListTasks.SELECT.SelectByGroup"

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub


#End Region

End Class
