Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The users of a telephone control officer (TCO) group, the TCOGroupUserAssoc rows whose TCO is
''' the record loaded (LoadData with the group's GUID): users are added from the drop-down of
''' active users, removed by deleting their row, and saved with the group's window.
''' </summary>
Public Class FrmUsersForTcoGroup
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(UsersForTcoActions(), True, True)
        Me.Text = "Users"
    End Sub

    ''' <summary>The association actions, listed through the users-of-a-TCO list action.</summary>
    Private Shared Function UsersForTcoActions() As UniqueActionSet
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.TCOGroupUserAssoc, "Users")
        actions.ListActionKey = Unique.CAIRS.Common.Actions.TCOGroupUserAssoc.ListUsersForTcoRecord
        Return actions
    End Function

End Class
