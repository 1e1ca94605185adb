' Shows the detail view of an address record. Waiting circles turn on when loading starts. After
' the base class loads the record, three more grids are filled: address associations are fetched
' by an asynchronous model-state request, and stations and users are loaded into on-demand tree
' grids keyed by the record's GUID.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.HMI.WinControls.IU.WINController
Imports Unique.Utilities
Imports UICommon.AbortableBackgroundWorker

Public Class FrmCALTETIXAddressDetail

    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.CALTETIXAddress(), IActionBasic), Nothing, False)
        InitializeComponent()
        ' Points the inherited amcDetails at the address control.
        amcDetails = amcAddress
    End Sub

    Protected Overrides Sub LoadDetailsAsync_LoadStarted(detailRecordValue As Object, detailRecordStateKey As String)
        RotatingCircleManager.TurnOnWaitingCircles(Controls)
        MyBase.LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        ' If the base load fails, the association, station and user grids are left unloaded.
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        LoadAddressAssociation()
        LoadAddressStation(detailRecordGuid)
        LoadAddressUsers(detailRecordGuid)
        Return True
    End Function

    Private Sub LoadAddressAssociation()
        Dim msa As New ModelState("CALTETIXStation.LIST.CaltetixStationAddressAssocByAddress")
        ' This request is keyed by GuidFieldValue, not by the detailRecordGuid that the station
        ' and user loads receive.
        msa.HashTable("GUID") = GuidFieldValue
        TransferControlAsync(msa, AddressOf LoadDeviceDetailComplete)
    End Sub

    Private Sub LoadDeviceDetailComplete(sender As Object, e As ModelState)
        amcAddrAssoc.Initialize(e, 0, Nothing)
    End Sub

    Private WithEvents m_treeStation As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadAddressStation(detailRecordGuid As Guid)
        ' The previous controller is disposed on each reload, so only one controller stays bound
        ' to grdStation.
        ObjectHelper.DisposeExistingObject(m_treeStation)

        m_treeStation = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdStation.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CALTETIXAddress.LIST.AddressStation", Nothing, Nothing, Nothing, Nothing, Nothing))

        m_treeStation.UseLoadOnDemand = True
        m_treeStation.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        m_treeStation.LoadDataAsync(detailRecordGuid)

        ' Hidden as soon as LoadDataAsync is started, not when its data arrives.
        grdStation.RotatingCircle1.Visible = False

    End Sub


    Private WithEvents m_treeUser As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadAddressUsers(detailRecordGuid As Guid)
        ' Same dispose-then-rebuild order as the station grid, here for grdUser.
        ObjectHelper.DisposeExistingObject(m_treeUser)

        m_treeUser = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdUser.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CALTETIXAddress.LIST.AddressUsers", Nothing, Nothing, Nothing, Nothing, Nothing))

        m_treeUser.UseLoadOnDemand = True
        m_treeUser.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        m_treeUser.LoadDataAsync(detailRecordGuid)

        grdUser.RotatingCircle1.Visible = False

    End Sub

End Class
