Option Strict On
Imports Unique.CAIRS.UI.UICore.Controls
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema.View
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win
Imports Unique.CAIRS.UI.UICore.CustomControl
Imports Unique.CAIRS.UI.UICore
Imports Infragistics.Win.UltraWinTabControl
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.UI.Support
Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms
Imports System.Drawing
Imports Unique.Utilities.ModelData
Imports Unique.Utilities.ModelDef
Imports System.ComponentModel
Imports Unique.Cairs.AMCData
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UI.UICore.DataController
Imports Unique.CAIRS.ClientFacade.ServerCommand
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.ClientFacade.Command
Imports Unique.CAIRS.ClientFacade.Protocol
Imports Unique.Utilities.Security
Imports System.Linq
Imports Unique.CAIRS.ClientFacade.Interface
Imports Unique.CAIRS.UI.UICore.Report
Imports System.IO
Imports Unique.Utilities.ModelDef.Schema
Imports Unique.Utilities.GlobalDef.StringDef
Imports Unique.Utilities.ModelData.View
Imports Unique.CAIRS.API
Imports ModelDef = Unique.CAIRS.Common.StateItems

Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements IWaitConfigCustom

#Region "Fields"

#End Region

#Region "Connectivity updates and changes"


#Region "Updating dropdowns in the grid"

    ''' <summary>
    ''' Update the list of available buildings for a cell
    ''' </summary>
    ''' <param name="buildingCell">The Building column's cell of a row in the grid</param>
    ''' <param name="currentBuildingGuidShouldExist">Indicates that it is expected that this building will already be loaded in the dropdown but refresh should be attempted anyway.
    ''' Can be useful if the refresh is being done to handle potential deletes of records linked to this cell.</param>
    ''' <returns>True if the building was updated successfully or if it was already loaded, false if terminated not completed</returns>
    Private Function UpdateBuildingDropdown(ByVal buildingCell As Infragistics.Win.UltraWinGrid.UltraGridCell, Optional ByVal currentBuildingGuidShouldExist As Boolean = False) As Boolean
        Dim ms As New Unique.Utilities.ModelState("Connectivity.UPDATE.GETDROPDOWN")
        ms.HashTable.Add(ModelDef.FieldName, ConnectivityTerminalList.Fields.BuildingGUID.ToString)

        Dim cellGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(buildingCell.Row.Cells(ConnectivityTerminalList.Fields.SiteGUID.ToString).Value)

        ms.HashTable(ModelDef.SiteGuid) = cellGUID

        Dim newTag As String = cellGUID.ToString

        Dim rowToCheck As UltraGridRow

        ' Only the first top-level row can stop early. Every other row needs the preceding row's
        ' terminal and paths.
        If IsCellInTopRow(buildingCell) = True Then
            If cellGUID = Guid.Empty Then
                'if nothing has been selected then don't do anything, just return
                Return True
            End If
        Else

            'Since we are not in the first row, then we know the building will either be in the preceeding row of the parent band
            'or if the current row is the first row in thechild collection then the building will be found in the last row
            'of hte child collection of the preceding parent.
            If buildingCell.Row.ParentCollection.TemplateAddRow Is buildingCell.Row Then
                ' The template add row has no index among the data rows, so the last row of its
                ' own collection is used as the preceding row.
                rowToCheck = buildingCell.Row.ParentCollection(buildingCell.Row.ParentCollection.Count - 1)
            Else
                rowToCheck = uGrid.Rows(buildingCell.Row.Index - 1)
            End If

            'Now that we know which row the previous matching building will be in, get the terminal guid of that row
            Dim terminalGUID As Guid = CType(rowToCheck.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString).Value, Guid)
            Dim listPathGuids As New List(Of Guid)

            'The dropdown will need the list of the guids for all of the paths in this segment so that they are properly excluded 
            'if they are needed and not loaded in the prefiltered dropdown list.
            Dim pathGuidFieldName As String = ConnectivityPathList.Fields.ConnectionPathGUID.ToString
            For Each pathRow As UltraGridRow In rowToCheck.ChildBands.Item("ConnectivityPathList").Rows
                Dim pathGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(pathRow.Cells(pathGuidFieldName).Value)
                If pathGuid <> Guid.Empty Then
                    'Add to both the list and the tag
                    listPathGuids.Add(pathGuid)
                    ' The tag is the site guid text followed by the text of each non-empty path
                    ' guid in row order. With two paths it is 3 x 36 = 108 characters. Changing
                    ' the site, any path, or the path order forces a reload.
                    newTag = newTag & pathGuid.ToString
                End If

            Next

            'Add to the ms - terminal guid and the list of path guids to this one that are set for this route segment
            ms.HashTable.Add(ModelDef.PathGuidList, listPathGuids)
            ms.HashTable.Add(ModelDef.TerminalGUID, terminalGUID)

        End If

        'Check to see if this dropdown has already been updated with this information.  
        If Not buildingCell.Tag Is Nothing AndAlso buildingCell.Tag.ToString = newTag Then
            Return True
        End If

        If WinController.TransferControl(ms, Me.FindForm, True) Then

            Dim dsCurrent As DataSet = CType(uGrid.DataSource, DataSet)
            Dim dsReturned As DataSet = CType(ms.HashTable(ModelDef.DataSet), DataSet)
            Dim titleField As DataColumn = dsCurrent.Tables("ConnectivityTerminalList").Columns(ConnectivityTerminalList.Fields.BuildingGUID.ToString)

            Dim buildingCellCurValue As Guid
            If currentBuildingGuidShouldExist Then
                buildingCellCurValue = CType(buildingCell.Value, Guid)


                If buildingCellCurValue <> Guid.Empty Then
                    'Check to see if the returned dataset contains the building value
                    Dim selectedRows() As DataRow = dsReturned.Tables("DropDown_" & titleField.ColumnName).Select(Unique.Utilities.ADOMod.SQLExpr("ValueKEY", buildingCellCurValue.ToString, True, "=", False, "", True))

                    Dim terminalCellCurValue As Guid

                    If selectedRows.Length > 0 Then

                        terminalCellCurValue = CType(buildingCell.Row.Cells(ConnectivityTerminalList.Fields.TerminalGUID.ToString).Value, Guid)

                        ' The terminal value is looked up in the pick list's BuildingGUID column.
                        ' This is the same column the terminal dropdown uses as its value member
                        ' when it is built from this list below.
                        selectedRows = dsReturned.Tables("DropDown_" & titleField.ColumnName).Select(Unique.Utilities.ADOMod.SQLExpr(ConnectivityBuildingPickList.Fields.TerminalGUID.ToString, terminalCellCurValue.ToString, True, "=", False, "", True))
                    End If

                    If selectedRows.Length = 0 Then
                        If DisplayMessage.Show("One or more connection paths do not exist in the cross-to building or terminal.  " & _
                                "Keeping the new selection will force the existing connectivity below this point to be deleted." & vbCrLf & "Delete connectivity below this point?", "Delete Related Connectivity", Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            Dim nRowCount As Integer = uGrid.Rows.Count - 1
                            Dim nStartRowIndex As Integer = buildingCell.Row.Index
                            ' Rows are deleted from the last top-level row back to this row, and
                            ' this row is included. Going backwards keeps the lower indexes valid
                            ' while higher rows are removed. Delete(False) removes each row
                            ' without the grid's own confirmation prompt.
                            For nIndex As Integer = nRowCount To nStartRowIndex Step -1
                                uGrid.Rows(nIndex).Delete(False)
                            Next
                            ' After the delete there is no row left to set up, so the dropdown and
                            ' the tag are not touched.
                            Return True
                        Else
                            ' The user chose to keep the existing connectivity, so False reports
                            ' that the new building selection was not accepted.
                            Return False
                        End If
                    End If
                End If
            End If

            Displays.CheckForAndSetupDropdownIfFound(titleField, dsReturned, uGrid, Nothing, buildingCell)

            ' A count of 2 means one real entry plus the leading blank at index 0. That entry is
            ' picked only when the cell is still empty, and the change is then passed on to the
            ' dependent cells.
            If buildingCell.ValueList.ItemCount = 2 Then
                If GuidHelper.IsGuidValueEmpty(buildingCell.Value) Then
                    buildingCell.ValueList.SelectedItemIndex = 1
                    buildingCell.Value = buildingCell.ValueList.GetValue(1)
                    AfterCrossCellUpdate(buildingCell)
                End If
            End If

            ' The tag is written only after a successful load, so a failed server call is retried
            ' on the next attempt.
            buildingCell.Tag = newTag
            Return True

        End If
        ' The server call failed. The tag is left as it was so the next attempt asks again.
        Return False

    End Function

    ''' <summary>
    ''' Update the terminal dropdown based upon the change in associated building
    ''' </summary>
    ''' <param name="buildingCell">The Building column's cell of a row in the grid</param>
    ''' <param name="terminalCell">The Terminal column's cell of a row in the grid</param>
    ''' <param name="showCellError">True to show a message to the user when attempting to edit this cell. Some processing may call this with a False value
    ''' so that the user is not given a message and they aren't held up from entering data in a top to bottom style.</param>
    ''' <returns>True if the building was updated successfully or if it was already loaded, false if terminated not completed</returns>
    Private Function UpdateTerminalDropdown(ByVal buildingCell As Infragistics.Win.UltraWinGrid.UltraGridCell, _
                                            ByVal terminalCell As Infragistics.Win.UltraWinGrid.UltraGridCell, _
                                            ByVal showCellError As Boolean) As Boolean

        Dim rtnValue As Boolean = UpdateTerminalDropdown(buildingCell, terminalCell)

        If showCellError Then
            'Check to see if the terminal field should give an error message to the user or clear out.
            'This is typically when nothing is available for the user to interact with.
            Dim row As System.Data.DataRowView
            If TypeOf terminalCell.Row.ListObject Is System.Data.DataRowView Then
                row = DirectCast(terminalCell.Row.ListObject, DataRowView)
            Else : row = Nothing
            End If

            ' A count of 1 or less leaves only the blank entry. A failed load is treated the same
            ' way as having no terminals.
            If Not rtnValue OrElse terminalCell.ValueList.ItemCount <= 1 Then
                If Not row Is Nothing Then
                    ' The error is set on the underlying DataRow so the grid shows it on the cell.
                    ' It is only set when the row is bound to a DataRowView.
                    row.Row.SetColumnError(terminalCell.Column.Key, "There are no terminals available for the selected building.  To add terminals, please go to Facilities --> Buildings from the main menu")
                End If
            Else
                If Not row Is Nothing Then
                    ' An empty string clears an error left by an earlier building choice.
                    row.Row.SetColumnError(terminalCell.Column.Key, String.Empty)
                End If
            End If
        End If

        Return rtnValue

    End Function

    ''' <summary>
    ''' Update the terminal dropdown based upon the change in associated building
    ''' </summary>
    ''' <param name="buildingCell">The Building column's cell of a row in the grid</param>
    ''' <param name="terminalCell">The Terminal column's cell of a row in the grid</param>
    ''' <returns>True if the terminals were kept or getting updated, false if terminated not completed</returns>
    Private Function UpdateTerminalDropdown(ByVal buildingCell As Infragistics.Win.UltraWinGrid.UltraGridCell, _
                                            ByVal terminalCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        'Find out if I should wipe out my existing dropdown list or not 
        If buildingCell.Value Is DBNull.Value Then
            Return False
        End If

        Dim buildingCellCurValue As Guid = CType(buildingCell.Value, Guid)
        ' The terminal tag is a Guid, set below, so it is compared against the building guid.
        If DropDownAlreadyLoaded(terminalCell, buildingCellCurValue) Then
            Return True
        End If

        'If the building guid is empty, then it is a new record and we don't want to load the dropdown for this record
        If buildingCellCurValue = Guid.Empty Then
            Return False
        End If


        'Only attempt to retrieve the terminal dropdown list if the borrowed row is in the first position.
        'If it's not in the first position, then we can try to use the prefiltered dropdown that was already made for the 
        'row above it if it's available.
        Dim ms As ModelState
        Dim dsCurrent As DataSet
        Dim tableCurrent As DataTable
        ' Only the top row asks the server. Later rows narrow the building dropdown that is
        ' already loaded, which keeps the choice tied to the building picked in the row above.
        If Not IsCellInTopRow(buildingCell) Then
            'At this point we know that we are on a row farther than the top row.
            If Not ((Not buildingCell.ValueListResolved Is Nothing) AndAlso (Not buildingCell.ValueList Is Nothing) AndAlso TypeOf buildingCell.ValueListResolved Is DropdownSearch) Then
                'If the dropdown for the building has not been loaded yet, attempt to load it now before proceeding with the terminal dropdown.
                'This will happen if the terminal is set first in a secondary/leaf node and the whole row is unavailable for editing so the 
                'building list has never been loaded before.
                If Not UpdateBuildingDropdown(buildingCell, False) Then
                    Return False
                End If
            End If

            'Premade list of selectable building guids.  We want to limit the user to these and not select terminals that don't 
            'go with the building already selected in the preceeding row.
            Dim masterBuildingDropdown As DropdownSearch = DirectCast(buildingCell.ValueList, DropdownSearch)
            tableCurrent = CType(masterBuildingDropdown.GetDataAsTable, DataTable)

            'We clone the table because if we delete several rows inline it messes up our enumerator.  
            'We want a chance to go all the way through the table in one pass...  and this table may need to be used again later.
            Dim tableLocal As DataTable = CType(tableCurrent.Copy, DataTable)

            Dim buildingGuid As Guid
            ' Pick list rows for other buildings are deleted. The blank entry, whose ValueKEY is
            ' empty, is kept with an empty BuildingGUID so that choosing it clears the terminal.
            ' Rows for the current building stay as they are.
            For Each buildingRow As DataRow In tableLocal.Rows
                buildingGuid = CType(buildingRow.Item("ValueKEY"), Guid)
                If buildingGuid <> buildingCellCurValue Then
                    If buildingGuid = Guid.Empty Then
                        ' The blank entry gets an empty BuildingGUID because that column becomes
                        ' the terminal dropdown's value member below.
                        buildingRow(ConnectivityBuildingPickList.Fields.TerminalGUID.ToString) = Guid.Empty
                    Else 'It was not empty, so is a leftover from the original dropdown list, meaning it's no longer selectable.
                        buildingRow.Delete()
                    End If
                End If
            Next
            ' Rows marked by Delete stay in the table until AcceptChanges, so this call is needed
            ' before the table is bound.
            tableLocal.AcceptChanges()

            Dim terminalBuildingDropdown As New DropdownSearch
            terminalBuildingDropdown.SetDataBinding(tableLocal, ConnectivityBuildingPickList.Fields.TerminalGUID.ToString, ConnectivityBuildingPickList.Fields.Terminal_Name.ToString)
            terminalCell.ValueList = terminalBuildingDropdown

            terminalCell.Tag = buildingCellCurValue
            If buildingCell.ValueList.SelectedItemIndex > 0 Then
                ' The selected index belongs to the building list before filtering, so the value
                ' is read from tableCurrent; in tableLocal the rows have shifted after the
                ' deletes. Index 0 is the leading blank entry and is skipped.
                Dim value As Object = tableCurrent.Rows(buildingCell.ValueList.SelectedItemIndex).Item(ConnectivityBuildingPickList.Fields.TerminalGUID.ToString)
                If Not value Is DBNull.Value Then
                    terminalCell.Value = value
                End If
            End If
            Return True
        Else
            ' The top row has no preceding row to narrow from, so the full terminal list for the
            ' building is requested from the server.
            ms = New ModelState("Connectivity.UPDATE.GETDROPDOWN")
            ms.HashTable.Add(ModelDef.FieldName, ConnectivityTerminalList.Fields.TerminalGUID.ToString)
            ms.HashTable.Add(ModelDef.GUID, buildingCellCurValue)


            If WinController.TransferControl(ms, Me.FindForm, True) Then

                'Get a reference to the parent dataset and the parent table object
                dsCurrent = CType(uGrid.DataSource, DataSet)
                tableCurrent = dsCurrent.Tables("ConnectivityTerminalList")
                Dim terminalCol As DataColumn = tableCurrent.Columns(ConnectivityTerminalList.Fields.TerminalGUID.ToString)

                Dim returnedDS As DataSet = CType(ms.HashTable(ModelDef.DataSet), DataSet)
                Displays.CheckForAndSetupDropdownIfFound(terminalCol, returnedDS, uGrid, Nothing, terminalCell)

                ' Unlike the building cell, a single terminal is set even if the cell already
                ' holds a value, and no follow-up update is run.
                If terminalCell.ValueList.ItemCount = 2 Then
                    'If there was only 1 item in the dropdown list, then set it to that item
                    terminalCell.Value = terminalCell.ValueList.GetValue(1)
                End If

                terminalCell.Tag = buildingCellCurValue
                Return True
            End If
        End If
        ' The server call failed, so the tag is left unchanged and the list loads again next time.
        Return False

    End Function

    ''' <summary>
    ''' Update the dropdowns available for a connection group when that cell is about to become active.
    ''' </summary>
    ''' <param name="e">CancelableCellEventArgs raised by the BeforeCEllUpdate handler</param>
    Private Sub UpdateConnectionGroupDropdown(ByVal e As CancelableCellEventArgs)
        Dim cellConnectGroup As Infragistics.Win.UltraWinGrid.UltraGridCell = e.Cell

        ' Every path row under one terminal shares the first child row's connection group. Later
        ' rows copy its list, tag and value instead of loading their own.
        If Not IsTopRowWithinParentRow(cellConnectGroup.Row) Then
            'If this is not the first row of this parent, then all of the information is translated up from
            'the row above it.
            Dim cellParentGroup As UltraGridCell = cellConnectGroup.Row.ParentRow.ChildBands.FirstRow.Cells(cellConnectGroup.Column)
            cellConnectGroup.ValueList = cellParentGroup.ValueList
            cellConnectGroup.Tag = cellParentGroup.Tag
            cellConnectGroup.Value = cellParentGroup.Value
            Return
        End If

        'OK, we are the first row associated with a parent, so we pop for our information.
        Dim fieldCableGuid As String = ConnectivityTerminalList.Fields.TerminalGUID.ToString
        Dim cellCableGuid As UltraGridCell = cellConnectGroup.Row.ParentRow.Cells(fieldCableGuid)
        Dim cableGuid As Guid = GetGuidValueFromCell(cellCableGuid)

        If DropDownAlreadyLoaded(cellConnectGroup, cableGuid) Then
            Return
        End If

        Dim ms As New Unique.Utilities.ModelState("Connectivity.UPDATE.GETDROPDOWN")
        ms.HashTable.Add(ModelDef.FieldName, ConnectivityPathList.Fields.ConnectionGUID.ToString)
        ms.HashTable.Add(ModelDef.GUID, cableGuid)

        If WinController.TransferControl(ms, Me.FindForm, True) Then

            Dim dsCurrent As DataSet = CType(uGrid.DataSource, DataSet)
            Dim dtCurrent As DataTable = dsCurrent.Tables("ConnectivityPathList")
            Dim dcCurrent As DataColumn = dtCurrent.Columns(ConnectivityPathList.Fields.ConnectionGUID.ToString)
            Dim dsReturned As DataSet = CType(ms.HashTable(ModelDef.DataSet), DataSet)

            Displays.CheckForAndSetupDropdownIfFound(dcCurrent, dsReturned, uGrid, Nothing, cellConnectGroup)

            ' The tag is the parent terminal guid, which the already-loaded check above compares
            ' against.
            cellConnectGroup.Tag = cableGuid
        Else
            ' Cancelling keeps the cell from entering edit mode with a stale or empty list when
            ' the server call fails.
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Update the dropdowns available for a path when that cell is about to become active.
    ''' </summary>
    ''' <param name="e">CancelableCellEventArgs raised by the BeforeCEllUpdate handler</param>
    Private Sub UpdateConnectionPathDropdown(ByVal e As CancelableCellEventArgs)
        If Not UpdateConnectionPathDropdown(e.Cell) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Update the dropdowns available for a path when that cell is about to become active.
    ''' </summary>
    ''' <param name="pathCell">The cell object for the path</param>
    ''' <returns>True if path dropdown was updated, false if not</returns>
    ''' <remarks>Segments those paths used by a terminal to between the terminal and the building housing that terminal</remarks>
    Private Function UpdateConnectionPathDropdown(ByVal pathCell As UltraGridCell) As Boolean
        Dim fieldConnectionGroup As String = ConnectivityPathList.Fields.ConnectionGUID.ToString
        Dim fieldPathGuid As String = ConnectivityPathList.Fields.InPathGUID.ToString
        Dim fieldConnectionType As String = ConnectivityPathList.Fields.ConnectionType.ToString

        Dim cellConnectionGroup As UltraGridCell = pathCell.Row.Cells(fieldConnectionGroup)

        ' A path list can only be built for a chosen group. The message is made from the column
        ' captions, so it follows any header changes.
        If cellConnectionGroup.Value Is DBNull.Value Then
            Dim columnHeader As String = cellConnectionGroup.Column.Header.Caption
            Dim pathHeader As String = pathCell.Column.Header.Caption
            DisplayMessage.ShowMessage("Please select a " & columnHeader & " before selecting a " & pathHeader & ".", MsgBoxStyle.Information, Nothing)
            Return False
        End If

        ' The tag combines the group guid with the next terminal guid from the group dropdown's
        ' selected row. The path list reloads when either of them changes.
        Dim connectionPathTag As String = GetConnectionPathTag(cellConnectionGroup)

        If DropDownAlreadyLoaded(pathCell, connectionPathTag) Then
            Return True
        End If

        Dim ms As New Unique.Utilities.ModelState("Connectivity.UPDATE.GETDROPDOWN")
        Dim connectGroupGuid As Guid = CType(cellConnectionGroup.Value, Guid)

        ms.HashTable.Add(ModelDef.FieldName, ConnectivityPathList.Fields.ConnectionPathGUID.ToString)
        ms.HashTable.Add(ModelDef.GUID, connectGroupGuid)
        ms.HashTable.Add(ModelDef.CrossConnectGUID, Me.amcDetails.CurrentFieldValue("GUID", True, False, False))

        Dim tblUpstreamTerminal As New ConnectivityTerminalList
        ' The next building row is taken from the parent terminal row. For the last terminal this
        ' is the template add row, so the values come from whatever is typed in the new row.
        Dim nextBuilding As UltraGridRow = GetNextBuildingGridRow(pathCell.Row.ParentRow)
        Dim fnTerminalGUID As String = tblUpstreamTerminal.Fn(ConnectivityTerminalList.Fields.TerminalGUID)
        Dim fnBuildingGUID As String = tblUpstreamTerminal.Fn(ConnectivityTerminalList.Fields.BuildingGUID)

        ms.HashTable.Item(ModelDef.CrossConnect.NextBuildingGUID) = GuidHelper.ObjectToGuid(nextBuilding.Cells(fnBuildingGUID).Value)
        ms.HashTable.Item(ModelDef.CrossConnect.NextTerminalGUID) = GuidHelper.ObjectToGuid(nextBuilding.Cells(fnTerminalGUID).Value)

        Dim terminalGUID As Guid = GetParentTerminalRowGuidForPathCell(pathCell, ConnectivityTerminalList.Fields.TerminalGUID)
        ms.HashTable.Add(ModelDef.TerminalGUID, terminalGUID)


        If WinController.TransferControl(ms, Me.FindForm, True) Then

            Dim dsCurrent As DataSet = CType(uGrid.DataSource, DataSet)
            Dim dtCurrent As DataTable = dsCurrent.Tables("ConnectivityPathList")
            Dim dcCurrent As DataColumn = dtCurrent.Columns(ConnectivityPathList.Fields.ConnectionPathGUID.ToString)
            Dim dsReturned As DataSet = CType(ms.HashTable(ModelDef.DataSet), DataSet)

            Displays.CheckForAndSetupDropdownIfFound(dcCurrent, dsReturned, uGrid, Nothing, pathCell)
            pathCell.Tag = connectionPathTag

            Dim strCGFieldName As String = ConnectionType.Fields.IncludeCGInName.ToString

            Dim valueCG As Object

            ' The server returns the IncludeCGInName flag in the ModelState. When it is set, the
            ' ConnectionType cell takes the PathGUID cell's value; otherwise it is cleared to
            ' DBNull.
            If ConvHelper.TryBoolean(ms.HashTable.Item(strCGFieldName), False) Then
                valueCG = pathCell.Row.Cells(fieldPathGuid).Value
            Else
                valueCG = DBNull.Value
            End If

            pathCell.Row.Cells(fieldConnectionType).Value = valueCG

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Get the tag used to check a connection path dropdown's creation from reload of existing info.
    ''' </summary>
    ''' <param name="connectionGUID">The guid of the cable in question or selected</param>
    ''' <param name="nextTerminalGUID">The next terminal guid for that cable</param>
    Private Function GetConnectionPathTag(ByVal connectionGUID As Guid, ByVal nextTerminalGUID As Guid) As String
        ' Two guid strings are joined into one 72-character key, 36 characters each, to compare
        ' against the path cell's tag.
        Return connectionGUID.ToString & nextTerminalGUID.ToString
    End Function

    Private Function GetConnectionPathTag(ByVal cellCable As UltraGridCell) As String
        Dim DD As DropdownSearch = TryCast(cellCable.ValueListResolved, DropdownSearch)

        Dim tblNextTerminal As New ConnectivityConnectionPickList

        ' When the group cell has no DropdownSearch, Guid.Empty is used as the next terminal part
        ' of the key.
        Dim nextTerminalGuid As Guid = If(DD Is Nothing, Guid.Empty, GuidHelper.ObjectToGuid(DD.ValueInSelectedRow(tblNextTerminal.Fn(ConnectivityConnectionPickList.Fields.TerminalGUID))))
        Dim cableGuid As Guid = GuidHelper.ObjectToGuid(cellCable.Value)

        Return GetConnectionPathTag(cableGuid, nextTerminalGuid)

    End Function


#End Region

#Region "Corresponding properties"
    Public ReadOnly Property AmcDetailsDataSet() As DataSet
        Get
            Return amcDetails.DisplayData
        End Get
    End Property

    Public ReadOnly Property CrossConnectDataSet() As DataSet
        Get
            ' Returns Nothing unless the grid is bound directly to a DataSet.
            If Not uGrid Is Nothing AndAlso Not uGrid.DataSource Is Nothing AndAlso TypeOf uGrid.DataSource Is DataSet Then
                Return TryCast(uGrid.DataSource, DataSet)
            End If
            Return Nothing
        End Get
    End Property

    Private Property FormDisplayOption() As Long
        Get
            Return m_formDisplayOption
        End Get
        Set(ByVal value As Long)
            m_formDisplayOption = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and not written into designer code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property InitModelState() As ModelState
        Get
            Return m_modState
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SiteGUIDInitialValue() As Guid
        Get
            Return m_SiteGUIDInitialValue
        End Get
        Set(ByVal value As Guid)
            m_SiteGUIDInitialValue = value
        End Set
    End Property

    Private ReadOnly Property CrossConnectGUID() As Guid
        Get
            ' With no display rows there is no current record, so Guid.Empty is returned instead
            ' of reading the field.
            If Not ADOMod.IsDatasetWithRows(amcDetails.DisplayData) Then
                Return Guid.Empty
            Else
                Return GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue("GUID", True, False, False))
            End If
        End Get
    End Property

#End Region

#End Region

#Region "Get GUID values or check initialized values"

    ''' <summary>
    ''' Check a cell's parent value against the tagged parent value to see if it has already been loaded.
    ''' cell.Tag holds the currently updated parent's guid so that we can compare it against the new value
    ''' provided here, parentGuid.
    ''' </summary>
    ''' <param name="cell">The cell that is about to be updated/populated with a list of items associated with parentGuid</param>
    ''' <param name="parentGuid">The item that each item in the cell's list is linked to</param>
    ''' <returns>True if the tag matches the parentGuid's value or if this cell was already updated and the loaded list is no longer relevant.  
    ''' False if the field needs to be updated.</returns>
    ''' <remarks>Ensure that the tags are consistent with the lookups.  Set tag to empty guid and any parentGuid lookups to empty guid
    ''' so that any unitialized cell is automatically uninitialized and unavailable for data entry.</remarks>
    Private Function DropDownAlreadyLoaded(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal parentGuid As Object) As Boolean
        ' Tags are stored as Guid for terminal and group cells and as String for building and path
        ' cells. Callers must pass a parentGuid of the same kind. A cell with no tag is always
        ' treated as not loaded.
        If Not cell.Tag Is Nothing Then
            'First, try to compare Guid values
            If (cell.Tag.GetType Is GetType(Guid)) AndAlso (CType(cell.Tag, Guid) = CType(parentGuid, Guid)) Then
                Return True
            ElseIf cell.Tag.GetType Is GetType(String) AndAlso StringManip.ObjectToString(cell.Tag) = StringManip.ObjectToString(parentGuid) Then
                'Deleting buildings causes potential problems - so we convert guids to strings just for this instance to be positive
                'that we don't have unique guid identity type casting issue.
                Return True
            End If
        End If
        Return False
    End Function

    Private Function GetGuidValueFromCell(ByVal cell As UltraGridCell) As Guid
        ' Empty or null values return Guid.Empty here instead of reaching the CType, which would
        ' fail on DBNull.
        If GuidHelper.IsGuidValueEmpty(cell.Value) Then
            Return Guid.Empty
        End If
        Return CType(cell.Value, Guid)
    End Function

    ''' <summary>
    ''' Get the row in the grid that is the starting terminal row of the next building.
    ''' </summary>
    ''' <param name="thisBuildingRow">The row that is tied to the current building</param>
    ''' <returns>The row that houses the next building's starting terminal if available otherwise returns a null/nothing/undefined</returns>
    ''' <remarks>Returns the starting terminal row of the next building which is either:
    ''' the top row of the connection within the parent band to the right or if this is already the last connection in a parent band
    ''' then the top row of the connection, being the terminal with no upstream cross-connection, of the next building.
    ''' If there are no more buildings, then returns nothing.  
    ''' Priority will always be given to new EMPTY rows in case the user inputs something wrong and then wants to click on a terminal included
    ''' in the next building.  They can back that new change out by clicking on a different terminal in the same building as this row.</remarks>
    Private Function GetNextBuildingGridRow(ByVal thisBuildingRow As UltraGridRow) As UltraGridRow
        'Is there a row after this one?
        If thisBuildingRow Is thisBuildingRow.ParentCollection.TemplateAddRow Then
            Return Nothing
        ElseIf thisBuildingRow.Index = thisBuildingRow.ParentCollection.Count - 1 Then
            Return thisBuildingRow.ParentCollection.TemplateAddRow
        Else
            Return thisBuildingRow.ParentCollection(thisBuildingRow.Index + 1)
        End If
    End Function

    ''' <summary>
    ''' Get the parent terminal row and return the value of the terminal guid field from that row.
    ''' </summary>
    ''' <param name="childCell">The cell that is in a user populated child row</param>
    ''' <returns>The guid of the parent row that houses this row.</returns>
    Private Function GetParentTerminalRowGuidForPathCell(ByVal childCell As UltraGridCell, ByVal whichField As ConnectivityTerminalList.Fields) As Guid
        Dim parentRow As UltraGridRow = childCell.Row.ParentRow
        Return CType(parentRow.Cells(whichField.ToString).Value, Guid)
    End Function

#End Region

#Region "Check for Condition of rows - top, bottom"

    ''' <summary>
    ''' This compares only against the last row of the root band.
    ''' </summary>
    Private Function IsBottomRow(ByVal row As UltraGridRow) As Boolean
        Return (row Is uGrid.Rows(uGrid.Rows.Count - 1))
    End Function


    ''' <summary>
    ''' Only the very first row of the root band counts. Rows in child bands never match, even when
    ''' they are first in their own collection.
    ''' </summary>
    Private Function IsCellInTopRow(ByVal cell As UltraGridCell) As Boolean
        'If this is the top row in the whole grid then give a different logic at getting the next starting point
        If cell.Row Is uGrid.Rows(0) Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Checks the row against it's parent row.  
    ''' </summary>
    ''' <param name="row">The row to check for being the first row within the row's parent collection</param>
    ''' <returns>True if first row withing a parent collection, else returns false if subsequent row</returns>
    Private Function IsTopRowWithinParentRow(ByVal row As UltraGridRow) As Boolean
        ' This needs a row in a child band. A root-band row has no ParentRow.
        Return row.ParentRow.ChildBands.FirstRow Is row
    End Function

#End Region

#Region "Path usage"

    ''' <summary>
    ''' Only the first child band of each top-level row is scanned. The loop stops at the first
    ''' match, and empty path cells are skipped.
    ''' </summary>
    Private Function PathInUseCheck(ByVal pathGuid As Guid) As Boolean
        For Each terminalRow As UltraGridRow In uGrid.Rows
            ' The column index is looked up through each terminal row's own child band key and
            ' then used for every path row under it.
            Dim pathColumnIndex As Integer = uGrid.DisplayLayout.Bands(terminalRow.ChildBands(0).Key).Columns(ConnectivityPathList.Fields.ConnectionPathGUID.ToString).Index
            For Each pathRow As UltraGridRow In terminalRow.ChildBands(0).Rows
                Dim cellValue As Object = pathRow.Cells(pathColumnIndex).Value
                If Not GuidHelper.IsGuidValueEmpty(cellValue) Then
                    Dim usedPathGuid As Guid = CType(cellValue, Guid)
                    If pathGuid = usedPathGuid Then
                        Return True
                    End If
                End If
            Next
        Next
        Return False
    End Function

#End Region

#Region "Tabs"

    Private Sub ultraTabCrossConnect_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles ultraTabCrossConnect.SelectedTabChanged
        ' Selecting the tab that is already active reloads nothing.
        If e.Tab Is e.PreviousSelectedTab Then
            Return
        End If

        Dim selectedTab As UltraTab = e.Tab
        ' The edit tab is kept live by the grid itself and needs no load when it is selected.
        If selectedTab Is pageEdit.Tab Then
            Return
        End If

        If selectedTab Is pageRaw.Tab Then
            LoadRawDataTab()
        ElseIf selectedTab Is pageImport.Tab Then
            LoadImportDataTab()
        ElseIf selectedTab Is pageByPath.Tab Then
            LoadImportByPathTab()
        ElseIf selectedTab Is pageDedicatedPlant.Tab Then
            LoadDedicatedPlantDataTab()
        ElseIf selectedTab Is pageNearestBuilding.Tab Then
            LoadNearestBuilding(False)
        End If
    End Sub

#End Region

End Class
