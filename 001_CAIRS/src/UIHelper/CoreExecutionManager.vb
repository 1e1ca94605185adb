' Runs queued commands asynchronously while a progress notification form follows them. A single
' command is first wrapped in a new group.
Imports CAIRS.UICore
Imports System.Windows.Forms
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities
Namespace UIHelper
	Public Class CoreExecutionManager
		Public Shared Sub RunGroupWithNotification(ByVal group As GroupActionManager)
			Dim cfrm As FrmCoreProgressNotification
			' The notification form is built before ProcessGroupAsync starts the group, and no
			' reference to it is kept here.
			cfrm = New FrmCoreProgressNotification(group)
			group.ProcessGroupAsync()
		End Sub
		Public Shared Sub RunCommandWithNotification(ByVal cmd As ICommandBase)
			Dim e As New GroupActionManager
			e.AddAsyncCommandToQueue(cmd)
			RunGroupWithNotification(e)
		End Sub
	End Class
End Namespace
