' Fills the control's secondary tabs (nearest building, import, raw import, import by path and
' dedicated plant) by building grid tree controllers that run named list actions, and moves a
' dedicated plant onto the connectivity record being edited. The record being edited lives in
' amcDetails.DisplayData and is read and written through a Connectivity helper that first
' positions on the table's first row. Dedicated plant is chosen either with the scan button, which
' searches by building, floor, room and jack, or by double-clicking the search grid. Both paths
' end in LoadAndUpdateDedicatedPlant, which loads the target record, can carry the old assignment
' across, reloads the details and saves. Option Strict Off lets the late-bound hashtable values
' below convert implicitly.
Option Strict Off
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search
Imports Unique.Utilities.Generic
Imports CAIRS.ControlUtilities
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.DTO.Table.CrossConnect
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers
Imports Microsoft.SqlServer.MessageBox

Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements Unique.Utilities.BaseClass.IWaitConfigCustom
#Region " Properties "


#End Region


#Region "Load Data"

#Region "Load Nearest Building"
    ''' <summary>
    ''' Attempts to load the nearest building table.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadNearestBuilding(ByVal verifyTab As Boolean)
        ' When verifyTab is set, the query runs only while the Nearest Building tab is showing, so
        ' callers can ask for a refresh on every record change without loading hidden data.
        If verifyTab AndAlso Me.ultraTabCrossConnect.SelectedTab IsNot pageNearestBuilding.Tab Then Exit Sub

        ' The old controller is disposed before the field is reassigned; because the field is the
        ' target of a Handles clause, assigning the new controller also moves the DoubleClickRow
        ' handler onto it.
        DisposeTreeController(m_treeNearestBuilding)

        Dim uas As New ControlUtilities.Generic.UniqueActionSet("Connectivity.LIST.BuildingsByDistance", Nothing, Nothing, _
                                                                Nothing, Nothing, "Nearest Building")
        m_treeNearestBuilding = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdNearestBuilding.uGrid, uas)
        Dim lstList As New List(Of Unique.Utilities.UniqueModelStateItem)

        ' A missing or unparsable coordinate falls back to zero instead of failing. For example, a
        ' blank latitude sends 0 to the query and the banner shows "Latitude: 0".
        Dim lat As System.Decimal = Unique.Utilities.ConvHelper.TryDecimal(amcDetails.CurrentFieldValue(CrossConnect.Fields.A_EndLatitude.ToString, True, False, False), Decimal.Zero)
        lstList.Add(UniqueModelStateItem.CreateForConstant(CrossConnect.Fields.A_EndLatitude.ToString, lat))
        Dim [long] As System.Decimal = Unique.Utilities.ConvHelper.TryDecimal(amcDetails.CurrentFieldValue(CrossConnect.Fields.A_EndLongitude.ToString, True, False, False), Decimal.Zero)
        lstList.Add(UniqueModelStateItem.CreateForConstant(CrossConnect.Fields.A_EndLongitude.ToString, [long]))
        ' The checkbox state goes to the list action as a constant under the "CustomDTOValue" key,
        ' beside the two coordinates.
        lstList.Add(UniqueModelStateItem.CreateForConstant("CustomDTOValue", Me.chkNearestBuildingIncludeTotalPaths.Checked))
        ' The load is asynchronous, so the banner below is updated straight away and does not wait
        ' for the rows.
        m_treeNearestBuilding.LoadDataAsync(lstList)

        Me.srchNearestBuilding.BannerLabelText = "Nearest Building (Latitude: " & _
                                                 lat.ToString & _
                                                 ", Longitude: " & _
                                                 [long].ToString & ")"

    End Sub


    Private Sub m_treeNearestBuilding_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeNearestBuilding.DoubleClickRow
        If e.RowManager Is Nothing Then Exit Sub
        ' Rows without a usable GUID convert to Guid.Empty and are ignored, so no building form
        ' opens for them.
        Dim guidBuilding As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager.Item("GUID"))
        If guidBuilding = System.Guid.Empty Then Exit Sub

        Dim frm As New FrmBuildingMain(Nothing, 0L, Nothing)
        frm.ShowForm(guidBuilding)

    End Sub

#End Region

#Region "Load Connectivity Import Data"

    Private Sub LoadImportDataTab()
        ' The grid is cleared before the reload so that a failed load shows only the error text
        ' below and no stale rows.
        grdImport.ClearGridContents(String.Empty, True)
        DisposeTreeController(m_treeImport)

        Dim uas As New ControlUtilities.Generic.UniqueActionSet("ConnectivityImportDetail.LIST.ByConnectivity", Nothing, Nothing, Nothing, Nothing, Nothing)
        m_treeImport = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdImport.UltraGrid, uas)
        ' Import detail rows are keyed by CrossConnectGUID, and LoadData returning False is the
        ' only failure signal checked.
        If Not m_treeImport.LoadData(CrossConnectGUID) Then
            grdImport.ClearGridContents("(An error occurred while attempting to load this data)", True)
        End If
    End Sub

#End Region

#Region "Load Connectivity Import Data"

    Private Sub LoadRawDataTab()
        ' Follows the same clear, dispose, rebuild and load steps as the import tab, but uses the
        ' raw import list action.
        grdRaw.ClearGridContents(String.Empty, True)
        DisposeTreeController(m_treeRaw)

        Dim uas As New ControlUtilities.Generic.UniqueActionSet("ConnectivityImportRawDetail.LIST.ByConnectivity", Nothing, Nothing, Nothing, Nothing, Nothing)
        m_treeRaw = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdRaw.UltraGrid, uas)
        If Not m_treeRaw.LoadData(CrossConnectGUID) Then
            grdRaw.ClearGridContents("(An error occurred while attempting to load this data)", True)
        End If
    End Sub

#End Region

#Region "Load Import Data By Path"

    Private Sub LoadImportByPathTab()
        ' Builds a two-level tree: connectivity rows at the top, with their import detail rows as
        ' a child band.
        grdByPath.ClearGridContents(String.Empty, True)
        DisposeTreeController(m_treeByPathImport)

        Dim uas As New ControlUtilities.Generic.UniqueActionSet("ConnectivityMain.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)
        m_treeByPathImport = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdByPath.UltraGrid, uas)
        Dim band As ControlUtilities.GridTreeController.ZenleMexBand = _
            m_treeByPathImport.PrimaryBand.AddChildBand( _
                New ControlUtilities.Generic.UniqueActionSet("ConnectivityImportDetail.LIST", Nothing, Nothing, Nothing, Nothing, "Import Data") _
                , False)

        ' Each child band query is matched to its parent row through the parent's GUID column.
        band.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))

        ' Unlike the import and raw tabs, this tree is keyed by m_guidDetails, not by
        ' CrossConnectGUID.
        If Not m_treeByPathImport.LoadData(m_guidDetails) Then
            grdByPath.ClearGridContents("(An error occurred while attempting to load this data)", True)
        End If
    End Sub

#End Region

#End Region


    ''' <summary>
    ''' Accepts Nothing for controllers that were never created. The caller's field still refers to
    ''' the disposed object, so every caller assigns a new controller right after this call.
    ''' </summary>
    Private Sub DisposeTreeController(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        If treeController Is Nothing Then Exit Sub
        treeController.Dispose()
    End Sub

    ''' <summary>
    ''' Only the grid on the active tab is added for export; any other tab adds nothing to the list.
    ''' </summary>
    Friend Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        Dim activeTab As Infragistics.Win.UltraWinTabControl.UltraTab = Me.ultraTabCrossConnect.ActiveTab
        If activeTab Is pageEdit.Tab Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.uGrid, "Connectivity"))
        ElseIf activeTab Is pageView.Tab Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdView, "Connectivity"))
        ElseIf activeTab Is pageRaw.Tab Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdRaw, "Raw Connectivity Import Data"))
        ElseIf activeTab Is pageImport.Tab Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdImport, "Connectivity Import Data"))
        ElseIf activeTab Is pageByPath.Tab Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdByPath, "Connectivity By Path"))
        End If
    End Sub


    Private Sub btnRetryImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetryImport.Click
        ' Asks the insert-translate action to run the import again for the current GUID.
        Dim msRetry As New Unique.Utilities.ModelState("ConnectivityImportRawDetail.INSERT.Translate")
        msRetry.HashTable("GUID") = CrossConnectGUID
        Dim status As Boolean
        status = WinController.TransferControl(msRetry, Me.FindForm, True)

        ' Success here only means the action ran. The grids are not reloaded, so the message asks
        ' the user to refresh.
        If status Then
            DisplayMessage.ShowMessage("Import code has run successfully.  Please refresh the record to see if the import was successful or not.", MsgBoxStyle.Information, Nothing)
        End If
    End Sub


    Private Sub grdView_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdView.DoubleClickRow
        ' Double-clicking a read-only row jumps to the edit tab.
        Me.ultraTabCrossConnect.SelectedTab = pageEdit.Tab
    End Sub

    Private Sub FacilitiesConnectivityControl_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Ctrl+H switches the edit grid's headers between fixed-on-top and repeat-on-break. The
        ' key is marked handled only when the edit tab is active, so on other tabs it passes
        ' through.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.H
                    Dim activeTab As Infragistics.Win.UltraWinTabControl.UltraTab = Me.ultraTabCrossConnect.ActiveTab
                    If activeTab Is pageEdit.Tab Then
                        If Me.uGrid.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop Then
                            Me.uGrid.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.RepeatOnBreak
                        Else
                            Me.uGrid.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
                        End If
                        e.Handled = True
                    End If
            End Select
        End If
    End Sub

    Private Sub btnLoadDedicatedPlant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadDedicatedPlant.Click
        ' The scan button takes the building, floor, room and jack lookup path, not the search
        ' grid path.
        LoadDedicatedPlantFromButton()
    End Sub

#Region "Dedicated Plant"

#Region " Properties "

#Region "Port Properties"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
        System.ComponentModel.Browsable(False)> _
    Public Property PortGuid() As Guid
        Get
            ' A new helper is built over the display data on every read, so the value always comes
            ' from the current first row; with no row, Guid.Empty is returned.
            Dim helper As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
            If Not helper.SetCurrentRowToFirstRow Then Return Guid.Empty
            Return helper.PortGUID
        End Get
        Set(ByVal value As Guid)
            ' A successful write sets HasChanges so the port change is saved with the record.
            Dim helper As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
            If helper.SetCurrentRowToFirstRow Then
                helper.PortGUID = value
                Me.amcDetails.HasChanges = True
            Else
                'Missing "CurrentRow" which doesn't happen unless the display table is null.
                DisplayMessage.ShowMessage(Me.FindForm, "Failed to update port reference in connectivity.", "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            End If
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property DedicatedPlantType() As DedicatedPlant
        Get
            Dim helper As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
            ' With no first row, the getter reports DedicatedPlant.Unassigned.
            If Not helper.SetCurrentRowToFirstRow Then Return DedicatedPlant.Unassigned
            Return helper.DedicatedPlant
        End Get
        Set(ByVal value As DedicatedPlant)
            ' Like PortGuid, the setter writes to the first row and flags the details as changed.
            Dim helper As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
            If helper.SetCurrentRowToFirstRow Then
                helper.DedicatedPlant = value
                Me.amcDetails.HasChanges = True
            Else
                'Missing "CurrentRow" which doesn't happen unless the display table is null.
                DisplayMessage.ShowMessage(Me.FindForm, "Failed to update dedicated plant in connectivity.", "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            End If
        End Set
    End Property

#End Region

#End Region

#Region " Functions "

#Region " Dedicated Plant Port "
#Region "Load Dedicated Plant Data Tab"

    Private Sub LoadDedicatedPlantDataTab()
        ' A controller that is still bound to its grid is reloaded and not rebuilt, which keeps
        ' the search control's earlier initialisation.
        If m_treeDedicatedPlant IsNot Nothing Then
            If m_treeDedicatedPlant.UltraGridRef IsNot Nothing Then
                m_treeDedicatedPlant.ReloadData()
                Exit Sub
            End If
        End If

        grdDedicatedPlant.ClearGridContents(String.Empty, True)
        DisposeTreeController(m_treeDedicatedPlant)
        m_treeDedicatedPlant = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdDedicatedPlant.UltraGrid, _
                                                            New ControlUtilities.Generic.UniqueActionSet("Connectivity.LIST.MainWithPort", Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim ccView As New Schema.View.ConnectivityMainWithPort
        ' The filter is PortGUID IS NULL, so the grid lists only connectivity rows that have no
        ' port.
        Dim item As New Unique.Utilities.Search.Item(ccView.Fn(Schema.View.ConnectivityMainWithPort.Fields.PortGUID, False), _
                                                     " IS ", _
                                                     System.DBNull.Value, _
                                                     DbType.Guid, _
                                                     "", _
                                                     Unique.Utilities.Search.SimpleSqlFunctionType.None)
        Dim group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
        group.AddItemToSearch(item)

        Dim lstParams As New List(Of UniqueModelStateItem)
        ' The search group reaches the list action as an object-typed parameter under the
        ' SearchController_SearchGroup key, the same key the scan button path uses.
        lstParams.Add(New UniqueModelStateItem("SearchController_SearchGroup", group, DbType.Object, False))

        ' If the load fails, the search control is set up without a controller and its options are
        ' hidden, so the user cannot search an empty tree.
        If Not m_treeDedicatedPlant.LoadData(lstParams) Then
            Me.srchDedicatedPlant.ShowSearchOptions = False
            Me.srchDedicatedPlant.InitControl(Nothing, "", False, True)
            grdDedicatedPlant.ClearGridContents("(An error occurred while attempting to load this data)", True)
        Else
            Me.srchDedicatedPlant.ShowSearchOptions = True
            Me.srchDedicatedPlant.InitControl(m_treeDedicatedPlant, False)
        End If
    End Sub

#End Region

#Region "DoubleClick to Update Dedicated Plant in Search Grid"

    Private Sub m_treeDedicatedPlant_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeDedicatedPlant.DoubleClickRow
        LoadDedicatedPlantFromSearchGrid(e.RowManager)
    End Sub

#End Region

#Region "Load the dedicated plant."

    Private Sub LoadDedicatedPlantFromSearchGrid(ByVal rowManager As ControlUtilities.GridTreeController.UniqueRowManager)
        ' Without display data there is no current record to update, so the double-click does
        ' nothing.
        If Me.amcDetails.DisplayData Is Nothing Then Exit Sub

        Dim ccView As New Schema.View.ConnectivityMainWithPort
        ' The row's GUID column name comes from the view schema, so it matches the column in the
        ' search grid.
        Dim guidName As String = ccView.Fn(Schema.View.ConnectivityMainWithPort.Fields.GUID, False)
        Dim guidLoad As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(rowManager(guidName))

        Dim helper As New Unique.CAIRS.Common.Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
        LoadAndUpdateDedicatedPlant(guidLoad, helper)
    End Sub

#End Region

#Region "Load dedicated plant from the scan button"

    Private Sub LoadDedicatedPlantFromButton()
        Dim hlpCurrent As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
        ' All four location values are needed to match a single plant; without them the lookup is
        ' refused before any query runs.
        If Not IsDedicatedPlantDataFilled(hlpCurrent) Then
            DisplayMessage.ShowMessage(Me.FindForm, "Please fill out the building, floor, room, and jack before proceeding.", "Missing values for dedicated plant lookup", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If

        Dim view As New Schema.View.ConnectivityMainWithPort
        Dim helper As New Helpers.Facilities.ConnectivityMainWithPort(view, Nothing)
        Dim group As New Search.Group(Search.SearchOperator.And)
        With group
            ' The four conditions are joined with And, so a row must match the building, floor,
            ' room and jack exactly.
            .AddItemToSearch(New Search.Item(helper.FnBuildingGuid, "=", hlpCurrent.BuildingGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
            .AddItemToSearch(New Search.Item(helper.FnFloor, "=", hlpCurrent.Floor, DbType.String, "", Search.SimpleSqlFunctionType.None))
            .AddItemToSearch(New Search.Item(helper.FnRoom, "=", hlpCurrent.Room, DbType.String, "", Search.SimpleSqlFunctionType.None))
            .AddItemToSearch(New Search.Item(helper.FnJack, "=", hlpCurrent.Jack, DbType.String, "", Search.SimpleSqlFunctionType.None))
        End With

        Dim ms As New Unique.Utilities.ModelState("Connectivity.LIST.MainWithPort")
        ms.HashTable("SearchController_SearchGroup") = group

        ' If the transfer fails the method stops without a message of its own.
        If Not WinController.TransferControl(ms, Me.FindForm, True) Then
            Exit Sub
        End If

        ' The action sends its results back through the same hashtable: the DataSet here, and
        ' PortName and Set_Devices further down.
        Dim dsData As DataSet = CType(ms.HashTable("DataSet"), DataSet)

        If Not IsDatasetWithRows(dsData) Then
            DisplayMessage.ShowMessage(Me.FindForm, "No matching dedicated plant was found.", "Search not found", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If

        ' The helper is pointed at the first result table, and only its first row is examined even
        ' when several rows match.
        helper.Table = dsData.Tables(0)
        If helper.SetCurrentRowToFirstRow Then

            'Verify that there are no issues.
            If Not (helper.DedicatedPlant <> DedicatedPlant.Camera AndAlso Not IsDBNull(helper.AssignmentGUID)) OrElse helper.AssignmentGUID = Guid.Empty Then
                'If everything is fine, then update it.
                LoadAndUpdateDedicatedPlant(helper.GUID, hlpCurrent)

            Else
                Dim portName As String = CStr(ms.HashTable("PortName"))
                Dim strDevices As String = CStr(ms.HashTable("Set_Devices"))
                Dim msg As String
                ' An empty port name means the plant sits on devices and not on a port, so the
                ' devices text is shown.
                If portName = "" Then
                    msg = "Dedicated plant already assigned on: " & strDevices & ", do you want to reassign it to this assignment?"
                Else
                    msg = "Dedicated plant already assigned on port: " & portName & ", do you want to reassign it to this assignment?"
                End If

                ' Only Yes reassigns. No and Cancel both lead to the revert branch.
                If DisplayMessage.ShowMessage(Me.FindForm, msg, "Dedicated plant already assigned.", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.YesNoCancel) = System.Windows.Forms.DialogResult.Yes Then
                    LoadAndUpdateDedicatedPlant(helper.GUID, hlpCurrent)
                Else
                    If hlpCurrent.CurrentRow.RowState <> DataRowState.Unchanged Then
                        'At this point, we know this is a new record that was not saved but had a value for the port. This value was undone. 
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.PortDirectoryNumber.ToString) = ""
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.Dedicated_Plant.ToString) = DedicatedPlant.Unassigned
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage(Me.FindForm, "Dedicated plant row was not set.", "Row not found", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
        End If
    End Sub

#End Region

#Region "Update the dedicated plant."

    Private Sub LoadAndUpdateDedicatedPlant(ByVal crossGuid As Guid, ByVal hlpCurrent As Helpers.Facilities.Connectivity)
        ' Without a view model there is nothing to write to, so the list is treated as read-only.
        If DataViewModel Is Nothing Then
            DisplayMessage.ShowMessage(Me.FindForm, "Dedicated plant cannot be updated from this location.  This list is read-only.", "Dedicated Plant Read-Only", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If
        ' An empty GUID comes from a search row whose GUID could not be converted.
        If crossGuid = Guid.Empty Then
            DisplayMessage.ShowMessage(Me.FindForm, "Unable to load this connectivity.", "Missing connectivity reference", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If

        Dim itemLoaded As Unique.Framework.Connectivity.Model.SingleConnectivityModel = Nothing
        If DataViewModel IsNot Nothing Then
            If DataViewModel.Data IsNot Nothing Then
                itemLoaded = DataViewModel.Data.SelectedItem
            End If
        End If
        ' The view model's selected item is needed later, because it is the item deleted when an
        ' existing record gives up its plant.
        If itemLoaded Is Nothing Then
            DisplayMessage.ShowMessage(Me.FindForm, "Please select a connectivity record before proceeding.", "No record selected", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If

        'Load the connectivity record that is attached to the other dedicated plant.
        Dim ms As New Unique.Utilities.ModelState("Connectivity.SELECT")
        ms.HashTable("GUID") = crossGuid
        ' The target record is loaded separately so that its port can be checked before the
        ' details are replaced.
        Dim status As Boolean = WinController.TransferControl(ms, Me.FindForm, True)
        If Not status Then Exit Sub

        ' hlpNew wraps the target record and hlpCurrent still wraps the record being edited; the
        ' two are compared below.
        Dim hlpNew As New Helpers.Facilities.Connectivity(CType(ms.HashTable("DataSet"), System.Data.DataSet))
        If Not hlpNew.SetCurrentRowToFirstRow Then
            DisplayMessage.ShowMessage(Me.FindForm, "No data was loaded for the selected connectivity.", "Failed to load new record", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If

        'Get the assignment that is already attached, if there is one.
        If hlpCurrent.CurrentRow Is Nothing Then hlpCurrent.SetCurrentRowToFirstRow()
        Dim guid_Assignment As Guid = Guid.Empty
        If hlpCurrent.CurrentRow IsNot Nothing Then
            guid_Assignment = hlpCurrent.AssignmentGUID
            ' Choosing the record that is already loaded would do nothing, so it is refused.
            If hlpCurrent.GUID = crossGuid Then
                DisplayMessage.ShowMessage(Me.FindForm, "The selected connectivity is already loaded.", "Data already loaded", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
                Exit Sub
            End If

            'Check the type of record. If it is a new record, throw away the old record.
            m_isNewRecord = hlpCurrent.CurrentRow.RowState = DataRowState.Added
            If m_isNewRecord.Value Then
                ' A new, unsaved record is simply replaced; the only check is whether a listener
                ' vetoes the target's port.
                If DedicatedPlantPortUpdateFail(hlpCurrent, hlpNew) Then Exit Sub
            Else
                'The record is old. This means that we are old connectivity record whose dedicated plant is moving to a new assignment. If the old connectivity has an assignment, prompt the user to change the physical type.
                If guid_Assignment <> Guid.Empty Then
                    ' The option form shows one action text and "Cancel", and returns the text the
                    ' user picked.
                    Using frm As New FrmOptionSet()
                        frm.Text = "All changes will be saved immediately"
                        Dim strResponse As String
                        ' Camera and Diverse plants offer a detach wording; every other type
                        ' offers a delete wording.
                        Select Case hlpCurrent.DedicatedPlant
                            Case DedicatedPlant.Camera, DedicatedPlant.Diverse
                                Dim strOption As String = "Detach connectivity. Move selected connectivity onto existing service."
                                strResponse = frm.ShowSelectOption(Me.FindForm, New String() {strOption, "Cancel"})
                            Case Else
                                'These options either don't exist or were a carry over from old code, which is shared with the outside plant.
                                Dim strOption As String = "Delete connectivity. Move selected connectivity onto existing service."
                                strResponse = frm.ShowSelectOption(Me.FindForm, New String() {strOption, "Cancel"})
                        End Select

                        ' An empty response, such as closing the form without choosing, counts as
                        ' Cancel.
                        If strResponse = "Cancel" OrElse strResponse = String.Empty Then
                            'The user refuses to change the physical type. Return now.
                            If hlpCurrent.CurrentRow.RowState <> DataRowState.Unchanged Then
                                Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.PortDirectoryNumber.ToString) = ""
                                Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.Dedicated_Plant.ToString) = DedicatedPlant.Unassigned
                            End If
                            Exit Sub
                        End If

                        'User is attempting to change the physical type. The record should be deleted before continuing.
                        If DedicatedPlantPortUpdateFail(hlpCurrent, hlpNew) Then Exit Sub

                        'Delete the current assignment. We don't want it anymore.
                        Dim itemTempLoaded As Unique.Framework.Connectivity.Model.SingleConnectivityModel = DataViewModel.Data.StartNew()
                        DataViewModel.Data.SelectedItem = itemLoaded
                        DataViewModel.DeleteCurrent()

                        'Return the data viewmodel to it's original state.
                        DataViewModel.Data.SelectedItem = itemTempLoaded

                        ' guid_Assignment is replaced by the new item's assignment GUID, and that
                        ' is the value copied onto the reloaded record below.
                        guid_Assignment = itemTempLoaded.AssignmentWrapper.DTO.GUID

                    End Using
                End If
            End If
        Else
            ' With no current row, the load below still runs, but guid_Assignment stays empty, so
            ' no assignment is carried over.
            DisplayMessage.ShowMessage(Me.FindForm, "Connectivity could not be loaded. This should never happen. Contact Northwind Software.", "Load Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
        End If

        'Load the new connectivity record into the viewmodel.
        If Me.LoadDetails(crossGuid, "Connectivity.SELECT", True) Then
            ' LoadDetails replaces the display data, so the helper is rebuilt; the old one points
            ' at the previous table.
            hlpCurrent = New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
            hlpCurrent.SetCurrentRowToFirstRow()

            'Now that the new dedicated plant is loaded into the currently selecteted group, check if there is a previously existing assignment that should cross over to the new connectivity.
            If guid_Assignment <> Guid.Empty Then
                'Copy the assignment guid over to the newly loaded connectivity record.  Then update this loaded connectivity if not new.
                hlpCurrent.AssignmentGUID = guid_Assignment
                ' HasChanges is set for new records too, so they keep the copied assignment until
                ' the user saves.
                Me.amcDetails.HasChanges = True
                ' A null m_isNewRecord counts as new here, so an unknown record state is never
                ' saved automatically.
                If Not m_isNewRecord.GetValueOrDefault(True) Then Me.SaveDetails(False)
            End If

            'Reload the dedicated plant search grid.
            If Me.m_treeDedicatedPlant IsNot Nothing Then Me.m_treeDedicatedPlant.ReloadData()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the caller must stop. The BeforePortChanged event is raised only when the
    ''' target record has a port, and a handler that sets Cancel vetoes the move.
    ''' </summary>
    Private Function DedicatedPlantPortUpdateFail(ByVal hlpCurrent As Unique.CAIRS.Common.Helpers.Facilities.Connectivity, ByVal hlpNew As Unique.CAIRS.Common.Helpers.Facilities.Connectivity) As Boolean
        Dim boolStop As Boolean = False
        If hlpNew.PortGUID <> Guid.Empty Then
            Dim bp As New BeforePortChangedEventArgs(hlpNew.PortGUID)
            RaiseEvent BeforePortChanged(Me, bp)
            If bp.Cancel Then
                ' The revert checks hlpCurrent's row state when it has a row, and hlpNew's row
                ' state otherwise. In both cases it clears the port directory number and plant
                ' type on display row 0 only if that row state is not Unchanged.
                If hlpCurrent.CurrentRow Is Nothing Then
                    If hlpNew.CurrentRow.RowState <> DataRowState.Unchanged Then
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.PortDirectoryNumber.ToString) = ""
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.Dedicated_Plant.ToString) = DedicatedPlant.Unassigned
                    End If
                Else
                    If hlpCurrent.CurrentRow.RowState <> DataRowState.Unchanged Then
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.PortDirectoryNumber.ToString) = ""
                        Me.amcDetails.DisplayTable.Rows(0)(Schema.View.Connectivity.Fields.Dedicated_Plant.ToString) = DedicatedPlant.Unassigned
                    End If
                End If
                boolStop = True
            End If
        End If
        Return boolStop
    End Function

    ''' <summary>
    ''' This overload builds a helper over the current display data and hands it to the overload
    ''' that takes a helper.
    ''' </summary>
    Private Function IsDedicatedPlantDataFilled() As Boolean
        Dim hlp As New Helpers.Facilities.Connectivity(Me.amcDetails.DisplayData)
        Return IsDedicatedPlantDataFilled(hlp)
    End Function

#End Region

#End Region

#End Region

#End Region


End Class
