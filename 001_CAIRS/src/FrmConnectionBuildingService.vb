' Shows connection groups by building service in a grid with three levels. The top level holds the
' groups. Under each group is a band of connection path range summaries, and under each summary is
' a band of the individual paths. Each child band looks up its rows using columns from its parent
' row. Editing a row opens either the connection group form or the connection path details form,
' depending on which columns that row carries.
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities

Public Class FrmConnectionBuildingService
    Inherits CAIRS.FrmGenericListDetails
    Public Sub New()

        MyBase.New(New UniqueActionSet("ConnectionGroup.LIST.ByBuildingService", Nothing, Nothing, Nothing, Nothing, "Building Service Report"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Overrides Sub EditRecord(rowManager As UniqueRowManager)

        ' A row without a ConnectionPathGUID column opens its connection group, looked up by
        ' ConnectionGUID. A row with that column opens the details of that single path. In both
        ' cases the related value is cast to a Guid.
        If Not rowManager.ColumnExists(TerminalAppearanceList.Fields.ConnectionPathGUID.ToString) Then
            Dim relatedGUID As Object = rowManager.RelatedDataRow(TerminalAppearanceList.Fields.ConnectionGUID.ToString)

            Dim ConnectionGroups As New FrmConnectionGroupMain(Nothing, 0L, Nothing)

            ConnectionGroups.ShowForm(CType(relatedGUID, Guid))
        Else
            Dim relatedGUID As Object = rowManager.RelatedDataRow(TerminalAppearanceList.Fields.ConnectionPathGUID.ToString)

            Dim pathDetailsForm As New Frm_ConnectionPathDetailsMain(Nothing, False)

            pathDetailsForm.ShowForm(CType(relatedGUID, Guid))
        End If

    End Sub

    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As UniqueActionSet) As UniqueGridTreeController
        Dim controller As UniqueGridTreeController = MyBase.CreateTreeController(grid, p_actionSet)

        controller.PrimaryBand.BandCaption = "Building Service Report"
        controller.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        Dim bldgCableSvc As New BuildingCableService()

        ' The summary band is a child of the primary band. It searches using four parent columns.
        ' The two GUID fields are given the second arguments "GUID" and "ConnectionGUID", while
        ' the path bounds are passed by field name alone.
        Dim connNumBandServerSummaryLevel As ZenleMexBand = controller.PrimaryBand.AddChildBand(New UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal.Summary", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        connNumBandServerSummaryLevel.BandCaption = "Connection Path Ranges"
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(bldgCableSvc.Fn(BuildingCableService.Fields.TerminalGUID), "GUID"))
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(bldgCableSvc.Fn(BuildingCableService.Fields.ConnectionGUID), "ConnectionGUID"))
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(bldgCableSvc.Fn(BuildingCableService.Fields.Start_Path)))
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(bldgCableSvc.Fn(BuildingCableService.Fields.End_Path)))

        Dim termConnView As New TerminalConnectionList()

        ' The variable is reused here, so it now holds the path band, which nests under the
        ' summary band rather than under the primary band.
        connNumBandServerSummaryLevel = connNumBandServerSummaryLevel.AddChildBand(New UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        connNumBandServerSummaryLevel.BandCaption = "Connection Paths"
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(termConnView.Fn(TerminalConnectionList.Fields.TerminalGUID), "GUID"))
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem(termConnView.Fn(TerminalConnectionList.Fields.ConnectionGUID), "ConnectionGUID"))
        ' These are literal names rather than schema fields, so renaming the schema fields would
        ' not update them.
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem("Start_Path"))
        connNumBandServerSummaryLevel.ParentRowSearchColumns.Add(New UniqueModelStateItem("End_Path"))

        Return controller
    End Function
End Class
