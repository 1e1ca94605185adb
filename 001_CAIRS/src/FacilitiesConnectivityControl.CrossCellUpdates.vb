Option Strict Off
Option Explicit On

Imports Unique.Cairs
Imports Unique.Cairs.RestartableProcess
Imports Infragistics.Shared
Imports Infragistics.Win

Imports Unique.CAIRS.Common
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.CairsDomain
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.UI.UICore
Imports Unique.CAIRS.UI.UICore.Controls
Imports Unique.CAIRS.WinControlsNonDesign
Imports Unique.Utilities

Partial Public Class FacilitiesConnectivityControl
	Inherits System.Windows.Forms.UserControl
	Implements Unique.Utilities.BaseClass.IWaitConfigCustom

#Region " Windows Form Designer generated code "


#End Region

#Region " Event Handlers "

#Region " Cairs Model Command Controls Related "

	''' <summary>
	''' Handles edits to the building, terminal and site columns of a terminal row. It calls
	''' itself to chain one column change into another, and each nested call enters a different
	''' branch or a different dropdown state.
	''' </summary>
	Private Sub AfterCrossCellUpdate_TerminalView(ByVal colName As String, ByVal cellUpdated As UltraGridCell)
		'Changing the building.
		If colName = ConnectivityTerminalList.Fields.BuildingGUID.ToString Then
			Dim frameCell As UltraGridCell = cellUpdated.Row.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString)
			' A blank terminal cell stays DBNull instead of becoming Guid.Empty.
			If frameCell.Value IsNot DBNull.Value Then
				'clear terminal as the previous value may no longer exist as a valid option if the building changed.
				frameCell.Value = Guid.Empty
			End If

			'Sometimes the dropdown search we target is not in edit mode and we cannot just set the value because the filter values internal to
			'the control have to match. So we will update the selected row by simulating those values set.
			Dim dropSearch As DropdownSearch = TryCast(cellUpdated.ValueListResolved, DropdownSearch)
			If dropSearch IsNot Nothing Then
				With dropSearch
					Dim schBuilding As New ConnectivityBuildingPickList
					Dim hlp As New CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper()

					If .HasSelectedRow Then
						'in this control we only want to set the values if they were present in selection
						'if we have other conditions in the future, new cases will need to be implemented.

						'This is a setting a hidden value (keys are not in the picklist dropdown but data loaded from other sources),
						'not visible to the user and as such more of an exception rather than setting what you see in the picklist.
						Dim FNBUILDING_KEY As String = schBuilding.Fn(ConnectivityBuildingPickList.Fields.TerminalGUID)
						' Copies the selected row's building key column into the terminal
						' cell. It then runs the terminal branch, which commits the row and
						' resyncs the binding posts of the row above.
						If .HasColumn(FNBUILDING_KEY) Then
							frameCell.Value = .ValueInSelectedRow(FNBUILDING_KEY)
							AfterCrossCellUpdate_TerminalView(frameCell.Column.Key, frameCell)
						End If
						Dim FNBUILDING_NUMBER As String = schBuilding.Fn(ConnectivityBuildingPickList.Fields.SiteGUID)
						' Copies the selected row's building number column into the site cell.
						If .HasColumn(FNBUILDING_NUMBER) Then
							Dim siteCell As UltraGridCell = cellUpdated.Row.Cells(ConnectivityTerminalList.Fields.SiteGUID.ToString)
							siteCell.Value = .ValueInSelectedRow(FNBUILDING_NUMBER)
						End If
					End If
				End With
			ElseIf UpdateBuildingDropdown(cellUpdated, True) Then
				'Updates dropdown value appropriately and ensures the panel isn't showing an old value.
				If cellUpdated.ValueListResolved IsNot Nothing AndAlso TypeOf cellUpdated.ValueListResolved Is DropdownSearch Then
					' UpdateBuildingDropdown has now made the cell's value list a
					' DropdownSearch, so the nested call takes the branch above. Exiting here
					' keeps the terminal dropdown from being rebuilt twice.
					AfterCrossCellUpdate_TerminalView(colName, cellUpdated)
					Exit Sub
				End If
			End If

			'Update Terminal Dropdown if we successfully reached here. It would get not dropdown if it was a grid or a cleared dropdown.
			UpdateTerminalDropdown(cellUpdated, frameCell, True)

		ElseIf colName = ConnectivityTerminalList.Fields.TerminalGUID.ToString Then
			' The DBNull test must come first, because CType of DBNull to Guid throws.
			If cellUpdated.Value IsNot DBNull.Value AndAlso CType(cellUpdated.Value, Guid) <> Guid.Empty Then
				' Row.Update commits the row. Binding posts are only resynced when that commit
				' succeeds.
				If Not cellUpdated.Row.Update Then
					DisplayMessage.ShowMessage("The current row failed to update.  The information in this row will not be saved unless the error is resolved.", MsgBoxStyle.Exclamation, Nothing)
				ElseIf Not IsCellInTopRow(cellUpdated) Then
					' Sync the outgoing binding post on the parent row with the incoming binding post on the child.
					UpdateInBindingPostInChildRows(uGrid.Rows(cellUpdated.Row.Index - 1))
				End If
			End If
		ElseIf colName = ConnectivityTerminalList.Fields.SiteGUID.ToString Then
			' siteCell holds the building cell and buildingCell holds the terminal cell; both
			' are cleared below.
			Dim siteCell As UltraGridCell = cellUpdated.Row.Cells(ConnectivityTerminalList.Fields.BuildingGUID.ToString)
			Dim buildingCell As UltraGridCell = cellUpdated.Row.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString)

			Dim dropSearch As DropdownSearch = TryCast(siteCell.ValueListResolved, DropdownSearch)
			If dropSearch IsNot Nothing Then
				If dropSearch.HasSelectedRow Then
					'Check if the value is the same as the selected value, if yes no update is needed.
					If GuidHelper.ObjectToGuid(dropSearch.ValueInSelectedRow(colName)) = GuidHelper.ObjectToGuid(cellUpdated.Value) Then
						Exit Sub
					End If
				End If
			End If
			'reset building and terminal values for a site change
			If cellUpdated.Row.IsAddRow Then
				' An add row is cleared to DBNull only. Its dropdowns are neither rebuilt nor
				' cascaded.
				siteCell.Value = DBNull.Value
				buildingCell.Value = DBNull.Value
			Else
				Displays.BuildEmptyDropdownForCell(uGrid, siteCell, True)
				Displays.BuildEmptyDropdownForCell(uGrid, buildingCell, True)
				siteCell.Value = Guid.Empty
				buildingCell.Value = Guid.Empty
				' The cleared building cell is passed as the updated cell so the building
				' branch also refreshes the terminal dropdown.
				AfterCrossCellUpdate_TerminalView(ConnectivityTerminalList.Fields.BuildingGUID.ToString, siteCell)
			End If
		End If
	End Sub

	''' <summary>
	''' Handles edits to a path row's connection and path columns.
	''' </summary>
	Private Sub AfterCrossCellUpdate_ConnectivityPathView(ByVal colName As String, ByVal cellUpdated As UltraGridCell)
		If colName = ConnectivityPathList.Fields.ConnectionGUID.ToString Then
			Dim connectionKey As Guid = GuidHelper.ObjectToGuid(cellUpdated.Value)
			Dim cableGuidCell As UltraGridCell = cellUpdated.Row.Cells(ConnectivityPathList.Fields.ConnectionPathGUID.ToString)
			Dim tag As String = GetConnectionPathTag(cellUpdated)
			' If the dropdown has not yet been displayed (edited/updated) then return it to their original empty settings (no guid) to reload properly
			If Not DropDownAlreadyLoaded(cableGuidCell, tag) Then
				If cableGuidCell.Value IsNot DBNull.Value Then
					cableGuidCell.Value = Guid.Empty
				End If
				Dim firstChildRow As UltraGridRow = cellUpdated.Row.ParentRow.ChildBands.FirstRow
				' Delete any other binding post rows.
				' Deleted rows will not be recoverable.
				' Need to leave the one the user clicked on (so that it shows up) but we cannot access the dropdown to get the guid
				' of the crosstoterminal.  We have to rely on backend API calls to reload the record.  So rather than do this every time
				' We get the rows out of the dropdown that are NOT the enlarged first row and then delete them (except for the first).
				If cellUpdated.Row Is firstChildRow Then
					Dim bindingPostCellChildRows As List(Of UltraGridRow) = New List(Of UltraGridRow)()
					For Each bindingPostCellRow As UltraGridRow In cellUpdated.Row.ParentRow.ChildBands(cellUpdated.Band).Rows
						If bindingPostCellRow IsNot firstChildRow Then
							bindingPostCellChildRows.Add(bindingPostCellRow)
						End If
					Next
					For Each bindingPostCellRow As UltraGridRow In bindingPostCellChildRows
						' Passing False deletes without a confirmation prompt.
						bindingPostCellRow.Delete(False)
					Next
				End If
			End If
			' Reads the connection dropdown's current selection before AutoSelectPath runs.
			Dim bldToAutoSelect As BuildingSelectionInfo = AutoSelectNextBuildingFromCable(cellUpdated)

			' select the cable and after update for cable should be activated.
			AutoSelectPath(cableGuidCell)

			' Early returns in AutoSelectNextBuildingFromCable leave ShouldUpdateDropdown
			' unset, so nothing cascades in those cases.
			If bldToAutoSelect.ShouldUpdateDropdown Then
				If UpdateBuildingDropdown(bldToAutoSelect.BuildingCell, False) Then
					UpdateTerminalDropdown(bldToAutoSelect.BuildingCell, bldToAutoSelect.TerminalCell)
				End If
				bldToAutoSelect.BuildingCell.Row.ExpandAll()
			End If
		ElseIf colName = ConnectivityPathList.Fields.ConnectionPathGUID.ToString Then
			' A DBNull path is ignored before the Guid cast.
			If cellUpdated.Value Is DBNull.Value Then
				Exit Sub
			End If
			Dim pathKey As Guid = CType(cellUpdated.Value, Guid)
			Dim cableValueList As DropdownSearch = TryCast(cellUpdated.ValueList, DropdownSearch)
			' Only a DropdownSearch can be queried for the path's terminal appearances.
			If cableValueList Is Nothing Then
				Exit Sub
			End If

			Dim terminalKey As Guid = GuidHelper.ObjectToGuid(cellUpdated.Row.ParentRow.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString).Value)
			Dim strValueListGroupType As String

			Dim seTerminalApp As Search.Group
			Dim dtaTerminalApp As DataTable
			If pathKey <> Guid.Empty Then
				' Errors are possible.  If one occurred restore the cell value and the dropdown then exit sub
				Dim rowParentRow As UltraGridRow = cellUpdated.Row.ParentRow
				' When a next row exists, its building dropdown must accept the new path. On
				' failure the old path value is restored before any cell of this row changes.
				If Not IsBottomRow(rowParentRow) Then
					Dim rowNext As UltraGridRow = uGrid.Rows(rowParentRow.Index + 1)
					Dim cellNextTerminal As UltraGridCell = rowNext.Cells(ConnectivityTerminalList.Fields.BuildingGUID.ToString)
					' Throw away the result.  If no error then go on. If an error then depend on value from m_lastCellValue
					Dim success As Boolean = UpdateBuildingDropdown(cellNextTerminal, True)
					If Not success Then
						cellUpdated.Value = m_lastCellValue
						Exit Sub
					End If
				End If
			End If

			strValueListGroupType = TerminalAppearanceUsage.Fields.terminalKEY.ToString

			' Matches the path key against the parent row's terminal key. When nothing
			' matches, the row is left as it was.
			seTerminalApp = New Search.Group(Search.SearchOperator.AND)
			seTerminalApp.AddItemToSearch(New Search.Item("ValueKEY", "=", pathKey, System.Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None))
			seTerminalApp.AddItemToSearch(New Search.Item(strValueListGroupType, "=", terminalKey, System.Data.DbType.Guid, "", Search.SimpleSqlFunctionType.None))
			dtaTerminalApp = cableValueList.Search(seTerminalApp)
			If Not ADOMod.IsDataTableWithRows(dtaTerminalApp) Then
				Exit Sub
			End If

			'Start working on the Grid update.
			Dim dtValueList As DataTable = dtaTerminalApp.DefaultView.ToTable(True, _
				TerminalAppearanceUsage.Fields.terminalPosition.ToString, _
				TerminalAppearanceUsage.Fields.terminalPositionKEY.ToString)

			With dtValueList
				.Columns(TerminalAppearanceUsage.Fields.terminalPosition.ToString).ColumnName = "DataVALUE"
				.Columns(TerminalAppearanceUsage.Fields.terminalPositionKEY.ToString).ColumnName = "ValueKEY"
			End With

			Dim vllTerminalApp As IValueList = Displays.BuildDropdownFromDataTable(dtValueList, Nothing, ColumnStyle.Default)
			' Only the first matching row fills the cells.
			With dtaTerminalApp.Rows(0)
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.terminalUsageKEY.ToString).Value = .Item(TerminalAppearanceList.Fields.ValueKEY.ToString)
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.terminalAppearanceKEY.ToString).Value = .Item(TerminalAppearanceList.Fields.terminalAppearanceKEY.ToString)
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.terminalPositionKEY.ToString).Value = .Item(TerminalAppearanceUsage.Fields.terminalPositionKEY.ToString)

				cellUpdated.Row.Cells(ConnectivityPathList.Fields.terminalPositionKEY.ToString).ValueList = vllTerminalApp
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.terminalPositionKEY.ToString).Style = ColumnStyle.DropDownList

				cellUpdated.Row.Cells(ConnectivityPathList.Fields.appearanceKEY.ToString).Value = .Item(TerminalAppearanceList.Fields.appearanceKEY.ToString)
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.appearanceNumber.ToString).Value = .Item(TerminalAppearanceList.Fields.appearanceNumber.ToString)
				cellUpdated.Row.Cells(ConnectivityPathList.Fields.appearanceType.ToString).Value = .Item(TerminalAppearanceList.Fields.ValueVALUE.ToString)
			End With

			' If a cable was selected
			If pathKey <> Guid.Empty Then
				' The row is committed and posts are synced only for a non-empty path. An
				' empty path leaves the row uncommitted.
				cellUpdated.Row.Update()

				' Sync the outgoing binding post on the parent row with the incoming binding post on the child.
				UpdateInBindingPostInChildRows(cellUpdated.Row.ParentRow)
			End If
		End If
	End Sub

	''' <summary>
	''' Refreshes the incoming binding post of every path row under parentRow, using the
	''' terminal of the row below. All lookups go out as one PerformMultipleActions request.
	''' </summary>
	Private Sub UpdateInBindingPostInChildRows(ByVal parentRow As UltraGridRow)
		Dim fnPathGuid As String = ConnectivityPathList.Fields.ConnectionPathGUID.ToString()
		Dim fnInTerminalGuid As String = ConnectivityPathList.Fields.InTerminalGUID.ToString()

		' Find the next terminal guid if one exists.
		Dim nextTerminalGuid As Guid = UpdateInBindingPostInChildRows_GetCrossToTerminalGuid(parentRow)

		' Create a model state object to push parameters to the back.  This will go into a collection
		' of other models to chain the procedures for each connection guid.
		Dim modelMain As ModelState = UpdateInBindingPostInChildRows_CreateServerRequest(parentRow, nextTerminalGuid, fnPathGuid, fnInTerminalGuid)

		' No request is sent when no row needs a lookup. If the transfer fails, rows blanked
		' while building the request stay blank.
		If modelMain.ModelList.Count > 0 Then
			' Send the request to the back to execute the child proedure if parameters exist.
			If WinController.TransferControl(modelMain, FindForm(), True) Then
				' Loop through the ModelState objects used in the requests and find the connection guid
				' and additional info needed to update the row to indicate the binding post was found for us.
				UpdateInBindingPostInChildRows_PopulateResultsInRows(modelMain, parentRow, fnPathGuid, fnInTerminalGuid)
			End If
		End If
	End Sub

	''' <summary>
	''' Returns Guid.Empty when parentRow is the bottom row or the next row has no terminal.
	''' </summary>
	Private Function UpdateInBindingPostInChildRows_GetCrossToTerminalGuid(ByVal parentRow As UltraGridRow) As Guid
		Dim guidToTerm As Guid = Guid.Empty

		If Not IsBottomRow(parentRow) Then
			Dim rowNext As UltraGridRow = uGrid.Rows(parentRow.Index + 1)
			Dim objToTerm As Object = rowNext.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString).Value
			If Not GuidHelper.IsGuidValueEmpty(objToTerm) Then
				guidToTerm = CType(objToTerm, Guid)
			End If
		End If

		Return guidToTerm
	End Function

	Private Function UpdateInBindingPostInChildRows_CreateServerRequest(ByVal parentRow As UltraGridRow, ByVal nextTerminalGuid As Guid, ByVal fnPathGuid As String, ByVal fnInTerminalGuid As String) As ModelState
		Dim modelMain As New ModelState("Maintenance.PerformMultipleActions")
		Dim fnTerminalTypeGuid As String = ConnectivityPathList.Fields.terminalTypeKEY.ToString()

		For Each row As UltraGridRow In parentRow.ChildBands(0).Rows

			' With no next terminal, every path row is blanked and nothing is queued.
			If nextTerminalGuid = Guid.Empty Then
				UpdateInBindingPostInChildRows_BlankAllInRow(row)
			Else
				Dim cableGuid As Guid = GetGuidValueFromCell(row.Cells(fnPathGuid))
				Dim terminalType As Guid = GetGuidValueFromCell(row.Cells(fnTerminalTypeGuid))

				Dim inTerminalGuid As Guid = GetGuidValueFromCell(row.Cells(fnInTerminalGuid))

				' A row is refetched when its stored in-terminal differs from the next
				' terminal, or when its path key differs from its terminal type key. Otherwise
				' it is left as is.
				If inTerminalGuid <> nextTerminalGuid OrElse cableGuid <> terminalType Then
					' Need to get the update.  Blank the data on this terminal.
					UpdateInBindingPostInChildRows_BlankAllInRow(row)

					' A row without a path is blanked but gets no request.
					If cableGuid <> Guid.Empty Then
						Dim model As New ModelState("Connectivity.UPDATE.GetInBP")
						model.HashTable(fnInTerminalGuid) = nextTerminalGuid
						model.HashTable(fnPathGuid) = cableGuid
						' Add it to the list.  We CANNOT call the object unless the list is set up before anything is being called.
						modelMain.ModelList.Add(model)
					End If
				End If
			End If
		Next

		Return modelMain
	End Function

	''' <summary>
	''' Each result table contributes only its first row. Two path rows with the same path key
	''' queue two models, and the later result replaces the earlier one in the hashtable.
	''' </summary>
	Private Sub UpdateInBindingPostInChildRows_PopulateResultsInRows(ByVal modelMain As ModelState, ByVal parentRow As UltraGridRow, ByVal fnPathGuid As String, ByVal fnInTerminalGuid As String)
		' Create a hashtable of cable key to resulting datarow.
		Dim htPathDR As New Hashtable()
		Dim schMult As ConnectionMultiple
		For Each objLoop As Object In modelMain.ModelList
			Dim modLoop As ModelState = CType(objLoop, ModelState)

			Dim cableGuid As Guid = CType(modLoop.HashTable(fnPathGuid), Guid)

			Dim resultDT As DataTable = CType(modLoop.HashTable("DataTable"), DataTable)
			If resultDT IsNot Nothing AndAlso resultDT.Rows.Count > 0 Then
				' Keys are boxed Guids, and Hashtable matches them by value in the Contains
				' lookup below.
				htPathDR(cableGuid) = resultDT.Rows(0)
			End If
		Next

		' We still have nothing to process.
		If htPathDR.Count = 0 Then
			Exit Sub
		End If

		' Loop through the row and set the results from the hashtable key'd by the cable guid.
		schMult = New ConnectionMultiple()
		For Each row As UltraGridRow In parentRow.ChildBands(0).Rows
			Dim cellCable As UltraGridCell = row.Cells(fnPathGuid)

			' Get the cable guid.  If empty, do not process.
			Dim cableValue As Object = cellCable.Value
			If Not GuidHelper.IsGuidValueEmpty(cableValue) Then
				Dim cableGuid As Guid = CType(cableValue, Guid)
				' If we have a result, populate the cells.  Else, the row remains blank.
				If htPathDR.Contains(cableGuid) Then
					UpdateInBindingPostInChildRows_PopulateResultsInRows_DoRow(CType(htPathDR.Item(cableGuid), DataRow), row, schMult)
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Cells are addressed by the enum's numeric value here, so the order of
	''' ConnectivityPathList.Fields must match the band's column order.
	''' </summary>
	Private Sub UpdateInBindingPostInChildRows_PopulateResultsInRows_DoRow(ByVal drMultiple As DataRow, ByVal pathRow As UltraGridRow, ByVal schMult As ConnectionMultiple)
		' Set the value in the cells.  Note I am using index here.
		pathRow.Cells(ConnectivityPathList.Fields.connectionNumber).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.value_data_to_path, False))
		pathRow.Cells(ConnectivityPathList.Fields.inTerminal).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.to_terminal_number, False))
		pathRow.Cells(ConnectivityPathList.Fields.inFrame).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.to_frame_number, False))
		pathRow.Cells(ConnectivityPathList.Fields.buildingNumber).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.to_building_number, False))
		pathRow.Cells(ConnectivityPathList.Fields.frameType).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.term_appearance_key, False))
		If Not drMultiple(schMult.Fn(ConnectionMultiple.Fields.term_appearance_key, False)) Is DBNull.Value Then
			Dim schFrame As TerminalFrame = New TerminalFrame()
			' The frame type options come from the whole result table, not only the row copied
			' into the cells.
			Dim dt As DataTable = drMultiple.Table.DefaultView.ToTable(True, schFrame.Fn(TerminalFrame.Fields.Frame_Name, False), schMult.Fn(ConnectionMultiple.Fields.term_appearance_key, False))
			Dim ddvFrameType As IValueList
			With dt
				.Columns(schFrame.Fn(TerminalFrame.Fields.Frame_Name, False)).ColumnName = "DataVALUE"
				.Columns(schMult.Fn(ConnectionMultiple.Fields.term_appearance_key, False)).ColumnName = "ValueKEY"
			End With
			ddvFrameType = Displays.BuildDropdownFromDataTable(dt, Nothing, ColumnStyle.Default)
			With pathRow.Cells(ConnectivityPathList.Fields.frameType)
				.ValueList = ddvFrameType
				.Style = ColumnStyle.DropDownList
			End With
		End If
		pathRow.Cells(ConnectivityPathList.Fields.terminationDate).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.termination_date, False))
		pathRow.Cells(ConnectivityPathList.Fields.InTerminalGUID).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.in_terminal_key, False))
		pathRow.Cells(ConnectivityPathList.Fields.terminalTypeKEY).Value = drMultiple(schMult.Fn(ConnectionMultiple.Fields.terminal_type_key, False))

		' An add row is not committed here. It is committed when the add row itself is
		' committed.
		If Not pathRow.IsAddRow Then
			pathRow.Update()
		End If
	End Sub

	Private Sub UpdateInBindingPostInChildRows_BlankAllInRow(ByVal pathRow As UltraGridRow)
		' Reset GUID so it can test against a guid which the grid never uses.
		' We want to always update the record and clearn out the fields.
		pathRow.Cells(ConnectivityPathList.Fields.RowKEY.ToString()).Value = Guid.NewGuid()
		pathRow.Cells(ConnectivityPathList.Fields.connectionNumber.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.inTerminal.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.inFrame.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.buildingNumber.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.frameType.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.terminationDate.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.InTerminalGUID.ToString()).Value = DBNull.Value
		pathRow.Cells(ConnectivityPathList.Fields.terminalTypeKEY.ToString()).Value = DBNull.Value
		If Not pathRow.IsAddRow Then
			pathRow.Update()
		End If
	End Sub

	''' <summary>
	''' Returns a default result (no cascade) when the path cell has no dropdown selection, the
	''' selection has no building, or the selected terminal is the source row's own terminal.
	''' </summary>
	Private Function AutoSelectNextBuildingFromCable(ByVal cellCable As UltraGridCell) As BuildingSelectionInfo
		Dim selectedItemRetVal As New BuildingSelectionInfo
		Dim DDS As DropdownSearch = TryCast(cellCable.ValueListResolved, DropdownSearch)
		If DDS Is Nothing Then Return selectedItemRetVal
		If Not DDS.HasSelectedRow Then Return selectedItemRetVal
		Dim schCable As New Unique.CAIRS.Common.Schema.View.ConnectivityConnectionPickList
		Dim siteGuid, buildingGuid As Guid
		Dim nextTerminalGuid As Guid
		siteGuid = GuidHelper.ObjectToGuid(DDS.ValueInSelectedRow(schCable.Fn(ConnectivityConnectionPickList.Fields.SiteGUID)))
		buildingGuid = GuidHelper.ObjectToGuid(DDS.ValueInSelectedRow(schCable.Fn(ConnectivityConnectionPickList.Fields.BuildingGUID)))
		If buildingGuid = Guid.Empty Then Return selectedItemRetVal
		nextTerminalGuid = GuidHelper.ObjectToGuid(DDS.ValueInSelectedRow(schCable.Fn(ConnectivityConnectionPickList.Fields.TerminalGUID)))
		' blank dropdown is not dirty case, or it was dirty but was set to blank
		Dim sch As New ConnectivityTerminalList
		Dim colSite As String = sch.Fn(ConnectivityTerminalList.Fields.SiteGUID)
		Dim colBuilding As String = sch.Fn(ConnectivityTerminalList.Fields.BuildingGUID)
		Dim colFrame As String = sch.Fn(ConnectivityTerminalList.Fields.TerminalGUID)

		'#71568 When site number is cleared, copy out also copies over the building and term of the in.  
		' This data is already there.  This should not occur.
		Dim sourceRow As UltraGridRow = cellCable.Row.ParentRow
		Dim rowToUpdate As UltraGridRow = GetNextBuildingGridRow(sourceRow)

		Dim justAddedSiteRowToCopy As Boolean = False
		' With no next terminal key, no row is added and the site and building values go into
		' whatever row follows.
		If nextTerminalGuid <> Guid.Empty Then
			' check for self connections
			If nextTerminalGuid = GuidHelper.ObjectToGuid(sourceRow.Cells(colFrame).Value) Then
				Return selectedItemRetVal
			End If

			' The template add row has no data behind it, so a real data row is appended to
			' the source row's table. Example: with 3 rows, the new row's displayOrder is 3.
			If rowToUpdate Is rowToUpdate.ParentCollection.TemplateAddRow Then
				Dim hlp As New CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper()
				Dim dataRowTerminalList As DataRow = CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(sourceRow, True)
				Dim newRow As DataRow = dataRowTerminalList.Table.NewRow
				newRow.Item(sch.Fn(ConnectivityTerminalList.Fields.GUID)) = Guid.NewGuid() 'give unique value
				newRow.Item(sch.Fn(ConnectivityTerminalList.Fields.CrossConnectGUID)) = amcDetails.CurrentFieldValue("GUID", True, False, False)
				newRow.Item(colSite) = siteGuid
				newRow.Item(colBuilding) = buildingGuid
				newRow.Item(colFrame) = nextTerminalGuid
				newRow.Item(sch.Fn(ConnectivityTerminalList.Fields.Position)) = dataRowTerminalList.Table.Rows.Count
				dataRowTerminalList.Table.Rows.Add(newRow)
				' The new row is fetched again because the template add row is not the row
				' just added.
				rowToUpdate = GetNextBuildingGridRow(sourceRow)
				rowToUpdate.ExpandAll()
				justAddedSiteRowToCopy = True
			End If

		End If

		With selectedItemRetVal
			.ShouldUpdateDropdown = True
			.SiteCell = rowToUpdate.Cells(colSite)
			.BuildingCell = rowToUpdate.Cells(colBuilding)
			.TerminalCell = rowToUpdate.Cells(colFrame)
			' A row added above already carries the site and building from its data row. Only
			' an existing row gets them set here.
			If Not justAddedSiteRowToCopy Then
				' The added row was cleared out and the drop downs were blanked.
				' ---Past comment from HD 74929---
				' Computer must set values after the update dropdown comand.
				.SiteCell.Value = siteGuid
				.BuildingCell.Value = buildingGuid
			End If
		End With
		Return selectedItemRetVal
	End Function

#End Region

#End Region

End Class
