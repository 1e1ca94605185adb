' A data-access class for SwitchSyncLog under the name "NewSwitchSync". It takes the key
' "SwitchSyncLog.UPDATE.SyncStatus" and does nothing for it, so the base never sees that key, and
' passes every other custom key to the base handler.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common

Public Class NewSwitchSync
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsHelper As New DAOBaseHelper(New SwitchSyncLog, "NewSwitchSync")
        Return settingsHelper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchSyncLog.UPDATE.SyncStatus"
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

End Class
