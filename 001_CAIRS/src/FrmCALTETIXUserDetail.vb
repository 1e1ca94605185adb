' Edits a CALTETIXUser record and shows two address lists for it, each in its own grid. Waiting
' circles are switched on as a load starts, and the grids are filled only after the base class
' loads the record successfully.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.ObjectHelper
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common

Public Class FrmCALTETIXUserDetail
    Inherits FrmGenericEditDetails
    Public Sub New()
        MyBase.New(New CALTETIXUser, Nothing, False)
        InitializeComponent()
        ' Set after InitializeComponent, because the designer code is what creates amcUser.
        amcDetails = amcUser
    End Sub

    Protected Overrides Sub LoadDetailsAsync_LoadStarted(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
        RotatingCircleManager.TurnOnWaitingCircles(Me.Controls)
        MyBase.LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' If the base load fails, neither grid is touched and the failure is passed on.
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then
            Return False
        End If

        LoadUserAddressAssocDetail()
        LoadUserAddress()

        Return True
    End Function

    Private WithEvents m_treeAddress As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_treeUserAddrAssoc As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadUserAddressAssocDetail()
        ' Disposing first means a reload never leaves an earlier controller attached to the same
        ' grid.
        DisposeExistingObject(m_treeUserAddrAssoc)
        m_treeUserAddrAssoc = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdAddrAssoc.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CALTETIXUser.LIST.UserAddressAssoc"))
        m_treeUserAddrAssoc.UseLoadOnDemand = True
        m_treeUserAddrAssoc.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        ' Rows are requested for the current record's Guid.
        m_treeUserAddrAssoc.LoadDataAsync(Me.GuidFieldValue)
        grdAddrAssoc.RotatingCircle1.Visible = False
    End Sub

    Private Sub LoadUserAddress()
        ' Follows the same rebuild-then-load steps as the association grid, using a different
        ' action set.
        DisposeExistingObject(m_treeAddress)
        m_treeAddress = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdAddress.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CALTETIXUser.LIST.UserAddress"))
        m_treeAddress.UseLoadOnDemand = True
        m_treeAddress.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        m_treeAddress.LoadDataAsync(Me.GuidFieldValue)
        grdAddress.RotatingCircle1.Visible = False
    End Sub

End Class
