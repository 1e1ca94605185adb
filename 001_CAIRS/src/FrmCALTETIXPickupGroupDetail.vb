Imports Unique.CAIRS.Common.Actions

Public Class FrmCALTETIXPickupGroupDetail
    Inherits CAIRS.FrmGenericEditDetails

    ''' <summary>
    ''' Initialize GUI components
    ''' </summary>
    Public Sub New()
        MyBase.New(New CALTETIXPickupGroup, Nothing, False)
        InitializeComponent()
        ' Must follow InitializeComponent, because amcPickup is Nothing until then and the base
        ' form edits through amcDetails.
        Me.amcDetails = amcPickup
    End Sub

    ''' <summary>
    ''' Override function after load
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' Call Base function
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        ' Stations load only after the base load succeeds; on failure the grid is left untouched.
        LoadCaltetixStations()

        Return True
    End Function

    ''' <summary>
    ''' Tree terminal
    ''' </summary>
    Private WithEvents m_treeTerminal As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Load CALTETIX stations
    ''' </summary>
    Private Sub LoadCaltetixStations()
        ' Every successful details load runs this, so the controller from the previous load is
        ' disposed before a new one is bound to the same grid.
        Utilities.ObjectHelper.DisposeExistingObject(m_treeTerminal)

        m_treeTerminal = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdStations.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CALTETIXStation.LIST.StationByPickupGroup", Nothing, Nothing, Nothing, Nothing, Nothing))

        ' Setup special settings
        With m_treeTerminal
            .UseLoadOnDemand = True
            .GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

            ' Do not load all records
            .LoadDataAsync(GuidFieldValue)
        End With

        Me.grdStations.RotatingCircle1.Visible = False
    End Sub

    ''' <summary>
    ''' Open window to modify record.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub m_treeTerminal_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTerminal.DoubleClickRow
        Dim frmStationMain As New FrmCALTETIXStationMain(Nothing, 0L, Nothing)
        ' The row's GUID column selects which station the new window shows.
        frmStationMain.ShowForm(Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID")))
    End Sub
End Class
