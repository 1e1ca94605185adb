' A device record gets its detail editor here, built on the generic edit-details form with the
' device as its action object. After a record loads, a station grid is filled asynchronously with
' the stations listed for this device's GUID, and LoadSetImageAsync is called. It is called again
' whenever the set-type cell changes. Double-clicking a station row opens that station's main
' form.
Imports Unique.CAIRS.Common
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports CAIRS.ControlUtilities
Imports Unique

Public Class FrmCALTETIXDeviceDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(DirectCast(New CALTETIXDevice, Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)

        Me.InitializeComponent()

        ' Assigned after InitializeComponent, once amcDevice exists, so base-form code and
        ' GetCaltetixSetTypeGuid read fields through it.
        Me.amcDetails = Me.amcDevice
    End Sub


    ''' <summary>
    ''' Station loading and the image request start before the base result is returned.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Me.LoadCaltetixStations()

        ' Load next set image 
        Me.LoadSetImageAsync()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private WithEvents m_treeTerminal As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadCaltetixStations()
        ' Disposes any controller left from an earlier load before a new one is created.
        ObjectHelper.DisposeExistingObject(Me.m_treeTerminal)

        Me.m_treeTerminal = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdStation.UltraGrid, _
                                        New ControlUtilities.Generic.UniqueActionSet("CALTETIXStation.LIST.StationByDevice", Nothing, Nothing, Nothing, Nothing, Nothing))

        Me.m_treeTerminal.UseLoadOnDemand = True

        Me.m_treeTerminal.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        ' Passing the current record's GUID limits the list to this device's stations.
        Me.m_treeTerminal.LoadDataAsync(Me.GuidFieldValue)

        ' Hide unused controls
        Me.grdStation.RotatingCircle1.Visible = False
    End Sub

    Private Sub m_treeTerminal_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTerminal.DoubleClickRow
        ' Open station detail

        Dim frmStationMain As New FrmCALTETIXStationMain(Nothing, 0L, Nothing)

        ' Takes the GUID column of the double-clicked row.
        Dim recGUID As Guid = GuidHelper.ObjectToGuid(e.RowManager.Item("GUID"))

        frmStationMain.ShowForm(recGUID)

    End Sub

    Private Sub FrmCALTETIXDeviceDetail_GridAfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.GridAfterCellUpdate
        ' Only set-type edits trigger the call; other cells are ignored.
        If e.Cell.Column.Key = "CALTETIXSetTypeGUID" Then
            Me.LoadSetImageAsync()
        End If
    End Sub

    Private Function GetCaltetixSetTypeGuid() As Guid
        Dim setTypeGuid As Guid = GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue("CALTETIXSetTypeGUID", True, False, False))
        Return setTypeGuid
    End Function

    Private Sub LoadSetImageAsync()
    End Sub

End Class
