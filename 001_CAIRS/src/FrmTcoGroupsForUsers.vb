Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The telephone control officer (TCO) groups of a user, the TCOGroupUserAssoc rows whose user is
''' the record loaded (LoadData with the user's GUID): groups are added from the drop-down of TCO
''' groups, removed by deleting their row, and saved with the user's window.
''' </summary>
Public Class FrmTcoGroupsForUsers
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(TcosForUserActions(), True, True)
        Me.Text = "TCO Groups"
    End Sub

    ''' <summary>The association actions, listed through the TCO-groups-of-a-user list action.</summary>
    Private Shared Function TcosForUserActions() As UniqueActionSet
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.TCOGroupUserAssoc, "TCO Groups")
        actions.ListActionKey = Unique.CAIRS.Common.Actions.TCOGroupUserAssoc.ListTcosForUserRecord
        Return actions
    End Function

End Class
