Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' List window over FrmBulkAssignedAccountChangeListDetails: the assigned accounts
''' (Common.Actions.BulkAssignedAccountChange.List) a bulk account change works on. The opener
''' passes the kind of change (its caption, e.g. FrmReassignAccountsRequestList's "Change
''' Accounts") and the search (ShowForm(customParameters)).
''' </summary>
Public Class FrmBulkAssignedAccountChangeListMain
    Inherits FrmGenericListMain

    Public Sub New(ByVal changeCaption As String)
        MyBase.New(New UltraToolbar.ToolHelper(changeCaption, 0), New UniqueActionSet(Unique.CAIRS.Common.Actions.BulkAssignedAccountChange.List, Nothing, Nothing, Nothing, Nothing, changeCaption))
        Me.Text = changeCaption
    End Sub

    Protected Overrides Function CreateListForm(ByVal p_actionSet As UniqueActionSet) As FrmGenericListDetails
        Return New FrmBulkAssignedAccountChangeListDetails(p_actionSet)
    End Function

End Class
