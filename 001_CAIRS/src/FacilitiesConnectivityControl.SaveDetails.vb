' Saves, validates and tracks edits for a connectivity record that is spread over two sources: the
' amcDetails form data and a two-band cross-connect grid (uGrid), whose terminal and path tables
' are merged into the form's DataSet before each save. SaveDetails runs a grid prevalidation, then
' the HasChanges check, then either a single-record save through amcDetails or a multi-record save
' through DataViewModel and WinController. The same prevalidation also feeds HasChanges and
' ValidateConnectivity, so checking for changes can delete an empty trailing grid row.
' ShouldSkipActiveRecord lets an untouched, invalid new record be left behind when the
' "Connectivity Required" setting is off. Grid event handlers keep building dropdowns, button
' state and In-Binding Post data in step with edits.
Option Explicit On

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Facilities
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.WinGridUtility
Imports Unique.CAIRS.Rules
Imports Unique.CAIRS.ShakeAndBake.DisplayUtilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.Facilities
Imports Unique.CAIRS.WpfControls.Tree
Imports Unique.Framework.Connectivity.Model
Imports Unique.CAIRS.Common.Helpers.Facilities.BuildingEquipment
Imports Unique.CAIRS.WPF.Areas.Facilities.Connectivity
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass

Partial Public Class FacilitiesConnectivityControl
    Inherits UserControl
    Implements IWaitConfigCustom

#Region "Private fields"

#End Region

    ''' <summary>
    ''' Sets up both grids. It sizes the site and building columns of the amcDetails grid, then
    ''' binds uGrid to dsCrossList and builds its dropdowns from dsCross. Band 0 holds terminal rows
    ''' and band 1 holds their path rows. The amcDetails sizing runs even when uGrid has no layout
    ''' yet; in that case the method stops before binding anything.
    ''' </summary>
    Private Sub LoadDetails_SetGridProperties(ByVal dsCrossList As DataSet, ByVal dsCross As DataSet, ByVal schCrossTerminal As Common.Schema.View.ConnectivityTerminalList, ByVal schCrossPath As Common.Schema.View.ConnectivityPathList)
        With amcDetails.TheGrid.Rows.Band
            LoadDetails_SetGridProperties_SetColumn(.Columns, Common.Schema.View.Connectivity.Fields.SiteGUID.ToString, 120)
            LoadDetails_SetGridProperties_SetColumn(.Columns, Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString, 120)
        End With

        If Me.uGrid.DisplayLayout Is Nothing Then Return
        Me.uGrid.DisplayLayout.ViewStyle = ViewStyle.MultiBand
        Me.uGrid.DisplayLayout.Override.SelectTypeRow = SelectType.Single
        Me.uGrid.DisplayLayout.Override.SelectTypeCell = SelectType.Single
        Me.uGrid.DisplayLayout.Override.SelectTypeCol = SelectType.Single

        ' The fixed add-row on top gives the user an empty terminal row for new entries, while
        ' update and delete stay enabled for existing rows.
        Me.uGrid.DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
        Me.uGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.uGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True

        Me.uGrid.DisplayLayout.Override.HeaderPlacement = HeaderPlacement.RepeatOnBreak
        Me.uGrid.DisplayLayout.Override.RowSpacingBefore = 0
        Me.uGrid.DisplayLayout.Override.RowSpacingAfter = 0

        ' Columns must exist before they can be hidden or sized, so binding and dropdown creation
        ' come before the band setup below.
        uGrid.DataSource = dsCrossList
        Displays.MakeDropDown(dsCross, Me.uGrid)
        With uGrid.DisplayLayout.Bands(0)
            .Columns.Item(schCrossTerminal.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.DisplayPath)).Hidden = True 'This column for a Destination cannot be displayed at top level but all other rows are populated
            .Columns.Item(schCrossTerminal.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.DisplayPhysical)).Hidden = True
            .Columns.Item(schCrossTerminal.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.UserComment)).Hidden = True
        End With
        ' Band 1 shows path rows. The columns named here must exist in the bound path table,
        ' because GetColumn turns a missing name into an ArgumentException that stops the setup.
        With uGrid.DisplayLayout.Bands(1)
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.CrossConnectGuid)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.Reference)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.RowId)).Hidden = True

            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationConnectionNumber)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationUserComment)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceUserComment)).Hidden = True

            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceConnectGuid)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourcePath)).Hidden = True
            .Columns.Item(schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourcePhysicalName)).Hidden = True
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceBuildingDisplayName), 100)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceTerminalName), 100)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceTerminalType), 100)
            ' The frame column and the destination physical name column show their cell button
            ' only on the active row. The other path columns are ActivateOnly, so they can be
            ' focused but not typed into.
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceConnectFrame), 100, Activation.ActivateOnly, ButtonDisplayStyle.OnRowActivate)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceConnectRow), 100, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceMedium), 50, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceBay), 55, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.SourceUnit), 50, Activation.ActivateOnly)


            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationPhysicalName), 100, Activation.ActivateOnly, ButtonDisplayStyle.OnRowActivate)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationBuildingDisplay), 100, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationConnectFrame), 50, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationConnectRow), 55, Activation.ActivateOnly)
            LoadDetails_SetGridProperties_SetColumn(.Columns, schCrossPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.DestinationMedium), 50, Activation.ActivateOnly)
        End With
        ' Each top-level row is expanded so its path children are visible as soon as the data
        ' loads.
        For Each row As UltraGridRow In uGrid.Rows
            row.ExpandAll()
        Next
        ' This is set last, once binding is done, so row and cell errors held in the bound DataSet
        ' appear in the grid.
        Me.uGrid.DisplayLayout.Override.SupportDataErrorInfo = SupportDataErrorInfo.RowsAndCells
    End Sub

    ''' <summary>
    ''' Each of these overloads finds a column by key and sets its width. The longer overloads also
    ''' set the cell activation and the button display style. A bad key fails inside GetColumn
    ''' rather than here.
    ''' </summary>
    Private Sub LoadDetails_SetGridProperties_SetColumn(ByVal allGridCols As ColumnsCollection, ByVal colName As String, ByVal newWidth As Integer)
        Dim col As UltraGridColumn = LoadDetails_SetGridProperties_GetColumn(allGridCols, colName)
        col.Width = newWidth
    End Sub

    Private Sub LoadDetails_SetGridProperties_SetColumn(ByVal allGridCols As ColumnsCollection, ByVal colName As String, ByVal newWidth As Integer, ByVal cellActivation As Activation)
        Dim col As UltraGridColumn = LoadDetails_SetGridProperties_GetColumn(allGridCols, colName)
        col.Width = newWidth
        col.CellActivation = cellActivation
    End Sub

    Private Sub LoadDetails_SetGridProperties_SetColumn(ByVal allGridCols As ColumnsCollection, ByVal colName As String, ByVal newWidth As Integer, ByVal cellActivation As Activation, ByVal buttonStyle As ButtonDisplayStyle)
        Dim col As UltraGridColumn = LoadDetails_SetGridProperties_GetColumn(allGridCols, colName)
        col.Width = newWidth
        col.CellActivation = cellActivation
        col.ButtonDisplayStyle = buttonStyle
    End Sub

    ''' <summary>
    ''' Wraps any failed lookup in the collection in an ArgumentException that carries the column
    ''' name, so a mismatch between the schema and the grid can be traced to that name.
    ''' </summary>
    Private Function LoadDetails_SetGridProperties_GetColumn(ByVal allGridCols As ColumnsCollection, ByVal colName As String) As UltraGridColumn
        Try
            Return allGridCols(colName)
        Catch ex As Exception
            Throw New ArgumentException("An error occurred while attempting to find the column, " & colName, ex)
        End Try
    End Function

    ''' <summary>
    ''' Forwards to the LoadDetails overload whose third argument is a Boolean, passing False.
    ''' recordGuid is not used.
    ''' </summary>
    Public Overridable Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal selectAction As String, ByVal recordGuid As Guid) As Boolean
        Return LoadDetails(detailRecordGuid, selectAction, False)
    End Function


#Region "save methods"

    ''' <summary>
    ''' Checks validity without saving. Nothing to save counts as valid. Otherwise the grid
    ''' prevalidation runs first and then the amcDetails required-field check, with error messages
    ''' shown only when showErrorMessage is True.
    ''' </summary>
    Public Function ValidateConnectivity(Optional showErrorMessage As Boolean = True) As Boolean
        If HasChanges = False Then
            Return True
        End If
        If SaveDetails_Prevalidate(showErrorMessage) = False Then
            Return False
        End If
        If amcDetails.ValidateAMCData(showErrorMessage, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prevalidation runs before HasChanges, so an empty last grid row is removed, or an incomplete
    ''' one is reported with a message, before the change check. With no DataViewModel the save
    ''' covers one record; with one it covers every changed item in the list.
    ''' </summary>
    Public Function SaveDetails(Optional createNewConnectivity As Boolean = False) As Boolean
        If SaveDetails_Prevalidate(True) = False Then
            Return False
        End If
        If HasChanges = False Then
            Return True
        End If
        If DataViewModel Is Nothing Then
            Return SaveDetails_Single(createNewConnectivity)
        Else
            Return SaveDetails_Multiple(createNewConnectivity)
        End If
    End Function

    ''' <summary>
    ''' Returns True only in one case. The record must be new and the "Connectivity Required"
    ''' setting (default True) must be off. The amcDetails data must also fail validation and have
    ''' no changes, and the grid must be unbound or have no pending changes. Every other path
    ''' returns False, so the record is validated and saved normally.
    ''' </summary>
    Public Function ShouldSkipActiveRecord() As Boolean
        Dim isNewRecord As Boolean = amcDetails.IsNewRecord
        Dim connectivityRequired As Boolean = SystemSetting.LoadStandard.GetBoolean("Connectivity Required", True)
        If isNewRecord AndAlso Not connectivityRequired Then
            If amcDetails.ValidateAMCData(False, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") = False Then
                If Not amcDetails.HasChanges(True) Then

                    Dim dsGridData As DataSet = Me.uGrid.DataSource
                    If dsGridData Is Nothing Then
                        Return True
                    End If
                    If (dsGridData.HasChanges) Then
                        Return False
                    End If

                    'If this is a new record the user is changing sections. If the Connectivity Required setting
                    '   is turned off, the validation fails, and nothing has changed the section changes should succeed
                    Return True
                End If
                'If this is a new record the user is changing sections. If the Connectivity Required setting
                '   is turned off, the validation fails, and something has changed
                '   then the section changes should fail. 
                Return False
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Save connectivity for a selected facility from the list of connectivity
    ''' records.
    ''' </summary>
    ''' <returns>True if successful, false if invalid</returns>
    Private Function SaveDetails_Multiple(Optional createNewConnectivity As Boolean = False) As Boolean
        ' A skipped record gets SkipChanges set so it is left out of the list's changes during
        ' this save. Every exit below clears the flag again, so the skip applies to this save
        ' only.
        Dim shouldSkip As Boolean = ShouldSkipActiveRecord()
        If shouldSkip Then
            If DataViewModel.Data.SelectedItem IsNot Nothing Then
                DataViewModel.Data.SelectedItem.SkipChanges = True
            End If
        Else
            ' A record that is not skipped must pass required-field validation. Its current form
            ' and grid data are then written into the selected item before the list's changes are
            ' gathered.
            If amcDetails.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") = False Then
                Return False
            End If
            UpdateDatasetForItem(DataViewModel.Data.SelectedItem)
        End If
        'Save all changes to database
        If DataViewModel.HasChanges = False Then
            If DataViewModel.Data.SelectedItem IsNot Nothing Then
                DataViewModel.Data.SelectedItem.SkipChanges = False
            End If
            Return True
        End If

        ' Only the changes from DataViewModel.Data are sent under "CustomDTOValue". If the
        ' transfer fails, nothing is accepted, so the edits stay pending for the next try.
        Dim itemData As New ModelState("Connectivity.UPDATE")
        itemData.HashTable("CustomDTOValue") = DataViewModel.Data.GetChanges

        If WinController.TransferControl(itemData, Me.FindForm, True) = False Then
            If DataViewModel.Data.SelectedItem IsNot Nothing Then
                DataViewModel.Data.SelectedItem.SkipChanges = False
            End If
            Return False
        End If

        ' Changes are accepted only after a successful transfer, which clears
        ' DataViewModel.HasChanges.
        DataViewModel.AcceptChanges()
        If DataViewModel.Data.SelectedItem IsNot Nothing Then
            DataViewModel.Data.SelectedItem.SkipChanges = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Provided an item and a dto key, update the dto with data from the
    ''' ui
    ''' </summary>
    ''' <param name="item"></param>
    Private Sub UpdateDatasetForItem(item As SingleConnectivityModel)

        Dim itemDataSet As DataSet


        ' A null item, or an item without ModelDetail, is ignored. Otherwise the merged form and
        ' grid DataSet replaces the item's "DataSet" entry.
        If item?.ModelDetail Is Nothing Then
            Return
        End If

        itemDataSet = UpdateCurrentDataSetWithCrossDetail()
        item.ModelDetail.HashTable("DataSet") = itemDataSet

    End Sub

    ''' <summary>
    ''' Takes the amcDetails display data and fills in dropdown values found in uGrid but missing
    ''' from that DataSet, so the merge that follows has them.
    ''' </summary>
    Private Function GetCurrentDataSet() As DataSet
        Dim ds As DataSet = Me.amcDetails.DisplayData
        UltraGridHelper.PopulateMissingDropDownValuesFromUltraGridToDataSet(ds, uGrid)
        Return ds
    End Function

    ''' <summary>
    ''' The api will save whatever is provided for connectivity. However, we have oddly
    ''' Two sources of data we populate -- the AMC data (display data) and the grid data
    ''' We need to merge this for now into the dataset for save.
    ''' So basically, this function is a slight bid cheeky. It will observe, set and acknowledge
    ''' the state of this ball, so it leaves this function on the same side as the AMC
    ''' </summary>
    ''' <param name="createNewConnectivity"></param>
    ''' <returns></returns>
    Private Function SaveDetails_Single(Optional createNewConnectivity As Boolean = False) As Boolean

        ' The merged DataSet is placed on amcDetails.ModelState, so the later amcDetails.Save
        ' sends the grid tables along with the form row.
        Dim dsCross As DataSet
        Dim itemData As New ModelState("Connectivity.UPDATE")
        dsCross = UpdateCurrentDataSetWithCrossDetail()
        itemData.HashTable("DataSet") = dsCross
        amcDetails.ModelState = itemData

        Try
            ' dedicatedGUID is used only when createNewConnectivity is True. It becomes the Guid
            ' of the row being saved, and is reloaded after a successful save.
            Dim dedicatedGUID As Guid = Guid.NewGuid
            Dim DedicatedPlantExisting As DTO.Table.CrossConnect.DedicatedPlant = CType(dsCross.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Dedicated_Plant.ToString), DTO.Table.CrossConnect.DedicatedPlant)
            ' With createNewConnectivity, a copy of the record is rebuilt from its original values
            ' and sent as its own update first, with its parent link cleared. The edited data is
            ' then saved under the new Guid.
            If createNewConnectivity Then
                Dim dsClone As DataSet = dsCross.Copy()
                Dim DedicatedPlantOriginal As DTO.Table.CrossConnect.DedicatedPlant = CType(dsCross.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Dedicated_Plant.ToString, DataRowVersion.Original), DTO.Table.CrossConnect.DedicatedPlant)
                Dim CrossConnectItemData As New ModelState("Connectivity.UPDATE")
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.ParentConnectivityGuid.ToString) = DBNull.Value
                ' The dedicated port is kept on the copy only when the original type was
                ' Dedicated_With_Port. For Not_Dedicated or Dedicated the copy gets no port.
                If DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated = DedicatedPlantOriginal OrElse DedicatedPlantOriginal = DTO.Table.CrossConnect.DedicatedPlant.Dedicated Then
                    dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString) = DBNull.Value
                ElseIf DTO.Table.CrossConnect.DedicatedPlant.Dedicated_With_Port = DedicatedPlantOriginal Then
                    Dim SelectedValue As Guid = GuidHelper.ObjectToGuid(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString, DataRowVersion.Original))
                    Dim ConfiguredSetUnitGuid As Guid = GuidHelper.ObjectToGuid(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString))
                    ' Example: if the original port and the current port are the same Guid, both
                    ' records would share one port. The copy therefore loses its port and is
                    ' downgraded to Not_Dedicated. If the Guids differ, the copy keeps its
                    ' original port.
                    If SelectedValue = ConfiguredSetUnitGuid Then 'Port conflict
                        DisplayMessage.Show("Previous Dedicated Plant and current Configured Set cannot both share same port. " & vbCrLf & vbCrLf & "Port will be removed from old Dedicated Plant and old Dedicated Plant type will be changed to " & DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated.ToString & ".", "Port conflict.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString) = DBNull.Value
                        DedicatedPlantOriginal = DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated
                    Else
                        dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString) = GuidHelper.ObjectToGuid(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString, DataRowVersion.Original))
                    End If
                End If
                ' The copy takes back the original building, dedicated plant type, PerformBy, Plan
                ' and Working values, so the current edits travel only with the new record.
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString) = GuidHelper.ObjectToGuid(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString, DataRowVersion.Original))
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Dedicated_Plant.ToString) = DedicatedPlantOriginal
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.PerformBy.ToString) = CStr(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.PerformBy.ToString, DataRowVersion.Original))
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Plan.ToString) = CStr(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Plan.ToString, DataRowVersion.Original))
                dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Working.ToString) = CStr(dsClone.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.Working.ToString, DataRowVersion.Original))
                CrossConnectItemData.HashTable("DataSet") = dsClone
                WinController.TransferControl(CrossConnectItemData)
                ' Setting the new Guid on the live row makes amcDetails.Save write the edited data
                ' as a separate record.
                dsCross.Tables(0).Rows(0).Item(Common.Schema.CrossConnect.Fields.Guid.ToString) = dedicatedGUID
            End If
            ' Not_Dedicated and Dedicated records never keep a port Guid, even when one is still
            ' set in the row.
            If DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated = DedicatedPlantExisting OrElse DedicatedPlantExisting = DTO.Table.CrossConnect.DedicatedPlant.Dedicated Then
                dsCross.Tables(0).Rows(0).Item(Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString) = DBNull.Value
            End If
            If amcDetails.Save("Connectivity.UPDATE", False, True) Then
                'Before we accept changes, we have to clean up the new record template if need be
                m_isNewRecord = False

                ' Both the merged DataSet and the grid's own DataSet are accepted, so neither
                ' reports leftover changes to HasChanges afterwards.
                dsCross.AcceptChanges()
                GetCrossListDataSet.AcceptChanges()
                If createNewConnectivity Then
                    LoadDetails(dedicatedGUID, "Connectivity.SELECT", False)
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Only the inner exceptions are walked, not ex itself. If any of them is
            ' EmptyConnectivityDeleted, the record is treated as removed: changes are accepted and
            ' the display row is marked Added, so a later save inserts it again as a new record.
            ' The user is told, and the save counts as successful.
            Dim wasAnEmptyConnectivityDeleted As Boolean = False
            Dim itr As Exception = ex
            Do
                itr = itr.InnerException
                If itr Is Nothing Then
                    Exit Do
                End If
                If TypeOf itr Is Core.Business.Facilities.Connectivity.EmptyConnectivityDeleted Then
                    wasAnEmptyConnectivityDeleted = True
                    m_isNewRecord = True
                    dsCross.AcceptChanges()
                    GetCrossListDataSet.AcceptChanges()
                    amcDetails.DisplayTable.Rows(0).SetAdded()
                End If
            Loop
            If wasAnEmptyConnectivityDeleted Then
                DisplayMessage.ShowErrorForm(Me.FindForm, New Core.Business.Facilities.Connectivity.EmptyConnectivityDeleted, ExceptionMessageBoxSymbol.Error, "")
                Return True
            End If
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get the merged data table, this is cross facilities data. We will update amc data with this before save.
    ''' </summary>
    ''' <returns></returns>
    Private Function UpdateCurrentDataSetWithCrossDetail() As DataSet
        ' Replaces the path and terminal tables in the current display DataSet with copies of the
        ' grid's tables. Copies are needed because a DataTable that already belongs to one DataSet
        ' cannot be added to another.
        Dim dsGridList As DataSet = GetCurrentDataSet()
        Dim termRecord As New Common.Schema.View.ConnectivityTerminalList
        Dim pathRecord As New Common.Schema.View.ConnectivityPathList

        dsGridList.Tables.Remove(pathRecord.ViewName)
        dsGridList.Tables.Remove(termRecord.ViewName)
        Dim crossList As DataSet = GetCrossListDataSet()
        dsGridList.Tables.Add(crossList.Tables(termRecord.ViewName).Copy)
        dsGridList.Tables.Add(crossList.Tables(pathRecord.ViewName).Copy)
        Return dsGridList
    End Function

    Private Function GetCrossListDataSet() As DataSet
        Return CType(uGrid.DataSource, DataSet)
    End Function

    ''' <summary>
    ''' Commits the active grid row, then checks the last top-level row, which holds the final
    ''' destination. If that row has neither building nor terminal and has no path children, it is
    ''' deleted and the check passes. Otherwise it must have a non-empty building Guid. Any
    ''' exception, including a building value that is not a Guid, gives a generic message and fails.
    ''' </summary>
    Private Function SaveDetails_Prevalidate(ByVal showError As Boolean) As Boolean

        'validate cross connection 

        Try
            If uGrid.Rows.Count > 0 Then
                If uGrid.ActiveRow IsNot Nothing Then
                    ' Update returns False when the row's edits cannot be committed, so the save
                    ' stops before any data is read.
                    If uGrid.ActiveRow.Update = False Then
                        Return False
                    End If
                End If
                Dim destBuildingCell As UltraGridCell = uGrid.Rows(uGrid.Rows.Count - 1).Cells(Common.Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString)
                Dim destTerminalCell As UltraGridCell = uGrid.Rows(uGrid.Rows.Count - 1).Cells(Common.Schema.View.ConnectivityTerminalList.Fields.TerminalGUID.ToString)
                If destTerminalCell.Value Is System.DBNull.Value AndAlso destBuildingCell.Value Is System.DBNull.Value Then
                    If destTerminalCell.Row.HasChild = False Then 'if we are here then the last empty record gets deleted
                        If destTerminalCell.Row.Delete(False) = True Then
                            Return True
                        End If
                    End If
                End If
                If destBuildingCell.Value Is System.DBNull.Value OrElse DirectCast(destBuildingCell.Value, Guid) = Guid.Empty Then
                    ShowErrorPleaseSelectTerminal()
                    Return False
                End If
            End If

            ' An empty grid, or a complete last row, passes.
            Return True  'no cross records
        Catch ex As Exception
            DisplayMessage.Show("Prevalidate Error.  Could not save incomplete or incorrect Facilities data.")
            Return False
        End Try
    End Function

#End Region ' save methods

    ''' <summary>
    ''' A failed prevalidation counts as a change, so callers go on to SaveDetails, where the error
    ''' is shown. With no form, grid or DataViewModel changes the result is False. The
    ''' null-conditional test is False when DataViewModel is Nothing. Changes that
    ''' ShouldSkipActiveRecord allows to be skipped also count as none.
    ''' </summary>
    Public ReadOnly Property HasChanges As Boolean
        Get
            If SaveDetails_Prevalidate(False) = False Then
                Return True
            End If
            Dim dsGridData As DataSet = Me.uGrid.DataSource
            If dsGridData Is Nothing Then
                Return False
            End If
            If amcDetails.HasChanges(False) = False AndAlso dsGridData.HasChanges = False Then
                If DataViewModel?.HasChanges = True Then
                    Return True
                End If
                Return False
            End If
            If ShouldSkipActiveRecord() Then
                Return False
            End If
            Return True
        End Get
    End Property

    Private Sub ShowErrorPleaseSelectTerminal()
        DisplayMessage.Show("Please select a building and terminal in the last parent row before proceeding.", "Incomplete cross connection information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' A site change rebuilds the building dropdown, and a building change refreshes the directory
    ''' building name. After any cell update the dedicated plant button is re-enabled or disabled
    ''' from the current display data. A change to the source or destination building reloads the
    ''' nearest building.
    ''' </summary>
    Private Sub amcDetails_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcDetails.GridAfterCellUpdate
        If e.Cell.Column.Key = Common.Schema.View.Connectivity.Fields.SiteGUID.ToString Then
            UpdateAMCBuildingDropdownIfNeeded(e.Cell.Row, True)
        End If
        If e.Cell.Column.Key = Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString Then
            UpdateAMCDirectoryBuildingName(e.Cell.Row)
        End If

        Dim bc As New Common.Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
        btnLoadDedicatedPlant.Enabled = IsDedicatedPlantDataFilled(bc)

        If e.Cell.Column.Key = Common.Schema.CrossConnect.Fields.SourceBuildingGuid.ToString Then
            Me.LoadNearestBuilding(True)
        ElseIf e.Cell.Column.Key = Common.Schema.CrossConnect.Fields.DestinationBuildingGuid.ToString Then
            Me.LoadNearestBuilding(True)
        End If
    End Sub

    ''' <summary>
    ''' Before a building cell is entered, its dropdown is refreshed for the row's site. The first
    ''' time the terminal name cell is activated, its column is switched to ActivateOnly and that
    ''' activation is cancelled. Later activations go through, but the column stays read-only.
    ''' </summary>
    Private Sub amcDetails_GridBeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcDetails.GridBeforeCellActivate
        If e.Cell.Column.Key = Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString Then
            UpdateAMCBuildingDropdownIfNeeded(e.Cell.Row, False)
        ElseIf e.Cell.Column.Key = Common.Schema.View.Connectivity.Fields.TerminalName.ToString Then

            If Not e.Cell.Column.CellActivation = Activation.ActivateOnly Then
                e.Cell.Column.CellActivation = Activation.ActivateOnly
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The building list opens only when UpdateAMCBuildingDropdownIfNeeded returns True for the
    ''' row.
    ''' </summary>
    Private Sub amcDetails_GridBeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcDetails.GridBeforeCellListDropDown
        If e.Cell.Column.Key = Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString Then
            If UpdateAMCBuildingDropdownIfNeeded(e.Cell.Row, False) = False Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub uGrid_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles uGrid.AfterCellListCloseUp
        'There is a problem with updating the row on these events. This is a known issue in UGs: http://www.infragistics.com/forum/t/63898.aspx#pid-300886
        'This is the workaround: http://www.infragistics.com/forum/t/64365.aspx#pid-301606

        e.Cell.EditorResolved.ExitEditMode(False, True)

    End Sub

    ''' <summary>
    ''' Every committed cell edit in the cross grid goes through AfterCrossCellUpdate.
    ''' </summary>
    Private Sub uGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles uGrid.AfterCellUpdate
        AfterCrossCellUpdate(e.Cell)
    End Sub

    ''' <summary>
    ''' Update the In-Binding Post data in the child rows of every row
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub uGrid_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uGrid.AfterRowsDeleted
        ' After any delete, every top-level row refreshes its child rows, because removing one row
        ' can change In-Binding Post data in the remaining ones. A failure is reported as a
        ' wrapped error, not thrown.
        Try
            For Each row As UltraGridRow In Me.uGrid.Rows
                UpdateInBindingPostInChildRows(row)
            Next
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm(), New Exception("Error updating In-Binding Post data.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


    Private Sub uGrid_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles uGrid.AfterRowUpdate
    End Sub

End Class
