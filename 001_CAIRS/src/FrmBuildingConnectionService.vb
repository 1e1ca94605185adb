' Defines a report form that lists buildings through the "Building.LIST.ByService" action set and
' expands them into a three-level grid. Level one holds the listed rows, level two holds the
' connection path range summaries, and level three holds the individual connection paths. Each
' child band is fetched using values from its parent row, given through ParentRowSearchColumns.
' EditRecord picks the detail form from the columns present on the chosen row: it opens a
' connection group form when the row has no connection path GUID column, and a connection path
' details form otherwise. The base class calls CreateTreeController to build the grid bands.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema

Public Class FrmBuildingConnectionService

    Public Sub New()
        ' Only a list action name is supplied. Unlike the frame details form, no insert, update or
        ' delete action names are given, so this action set names no editing procedures.
        MyBase.New(New UniqueActionSet("Building.LIST.ByService", _
                                       Nothing, Nothing, Nothing, Nothing, "Connection Service Report"), _
                   True, True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Overrides Sub EditRecord(rowManager As UniqueRowManager)
        ' Column names are taken from the TerminalAppearanceList schema even though the bands list
        ' other views. The test therefore only asks whether the row carries a column of that name.
        If Not rowManager.ColumnExists(Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID.ToString()) Then
            ' Rows without a path column are treated as connection group rows and opened by their
            ' ConnectionGUID value.
            Dim connGroupGUID = rowManager.RelatedDataRow(Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.ConnectionGUID.ToString())

            Dim frmConnectionGroup As New FrmConnectionGroupMain(Nothing, 0L, Nothing)
            frmConnectionGroup.ShowForm(connGroupGUID)
            Return
        End If
        ' Rows that have the path column open the path details form for that one path.
        Dim connPathGUID = rowManager.RelatedDataRow(Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID.ToString())

        Dim frm As New Frm_ConnectionPathDetailsMain(Nothing, False)
        frm.ShowForm(connPathGUID)
    End Sub

    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As UniqueActionSet) As UniqueGridTreeController
        ' Starts from the base controller and only adds captions and child bands to it.
        Dim result As UniqueGridTreeController = MyBase.CreateTreeController(grid, p_actionSet)
        result.PrimaryBand.BandCaption = "Connection Service Report"
        result.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        Dim buildingCable As New Unique.CAIRS.Common.Schema.View.BuildingCableService
        Dim childBand As ZenleMexBand
        ' The second-level band lists range summaries by terminal; its action set has no editing
        ' actions.
        childBand = result.PrimaryBand.AddChildBand _
            (New UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal.Summary", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        childBand.BandCaption = "Connection Path Ranges"

        ' Pairs the parent row's TerminalGUID column with the name "GUID" and its ConnectionGUID
        ' column with "ConnectionGUID". The two-argument form is used where the names differ.
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(buildingCable.Fn(Unique.CAIRS.Common.Schema.View.BuildingCableService.Fields.TerminalGUID), "GUID"))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(buildingCable.Fn(Unique.CAIRS.Common.Schema.View.BuildingCableService.Fields.ConnectionGUID), "ConnectionGUID"))

        ' Start_Path and End_Path keep their own names, so the single-argument form is used.
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(buildingCable.Fn(Unique.CAIRS.Common.Schema.View.BuildingCableService.Fields.Start_Path)))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(buildingCable.Fn(Unique.CAIRS.Common.Schema.View.BuildingCableService.Fields.End_Path)))

        Dim terminalConnectionPath As New Unique.CAIRS.Common.Schema.View.TerminalConnectionList
        ' childBand is reassigned, so the path band nests under the range band rather than under
        ' the building rows. Each range row therefore expands to the paths within its Start_Path
        ' to End_Path bounds.
        childBand = childBand.AddChildBand _
            (New UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        childBand.BandCaption = "Connection Paths"

        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalConnectionPath.Fn(Unique.CAIRS.Common.Schema.View.TerminalConnectionList.Fields.TerminalGUID), "GUID"))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalConnectionPath.Fn(Unique.CAIRS.Common.Schema.View.TerminalConnectionList.Fields.ConnectionGUID), "ConnectionGUID"))

        ' These columns are given as literal names here, while the level above resolves them
        ' through the schema's Fn.
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem("Start_Path"))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem("End_Path"))

        Return result
    End Function

End Class
