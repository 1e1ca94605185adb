' Shows a switch's port groups and their ports in a hierarchical grid, with the band layout chosen
' by the view style passed to the constructor. Users can add rows, move ports between groups by
' drag and drop, and add or delete port ranges through a modal dialog. New rows get their foreign
' keys from the switch search GUID or the parent group row. Both the context menu and the ribbon
' entry points store the chosen group in m_helpPortGroupClicked, and ManageUpdatePortRange reads
' that field. The range dialog runs only when the tree has no unsaved changes.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox

Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Helpers.Switch.Port
Imports Unique.CAIRS.Common.Display.Keys

Public Class FrmPortDisplay
    Inherits FrmGenericListDetails

    Private Const PORT_GROUP_TABLE As String = "PORTGroup"
    Private Const PORT_GROUPMEM_TABLE As String = "PORTGroupMember"

    Private Const PORT_GROUPMEM_RELNAME As String = "Relate"
    Private m_switchGuid As Guid
    Private m_model As ModelState
    ''' <summary>
    ''' Holds the last port tree loaded.
    ''' </summary>
    Private m_portTree As DataSet ' last tree loaded 
    Private m_isLoaded As Boolean
    Private m_showGroups As Boolean = True


#Region " Properties "

    Private WithEvents m_treeController As UniqueGridTreeController
    Private WithEvents m_ultraGrid As UltraGrid

#End Region


    Public Sub New(ByVal displayStyle As PortViewStyle)
        ' The primary band lists port groups through the PortGroup action set, and the two True
        ' arguments are passed on to the list/details base form.
        MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.PortGroup(), "Port Groups"), True, True)
        m_ultraGrid = GridControl1.UltraGrid
        m_PortViewStyle = displayStyle

    End Sub

    ''' <summary>
    ''' Values are explicit and 3 is not used; each value selects one branch in
    ''' CreateTreeController.
    ''' </summary>
    Public Enum PortViewStyle
        PortShowBad = 0
        PortShowActive = 1
        PortShowSpare = 2
        PortShowAll = 4
        PortUsage = 5

        PortShowCombinedSummary = 6
        PortShowGeneralSummary = 7
        PortShowDetailedSummary = 8
    End Enum
    Private m_PortViewStyle As PortViewStyle

#Region "Tree Loading"

    ''' <summary>
    ''' Builds the grid hierarchy for the chosen view. The list styles add one child band of ports
    ''' under the base controller's port-group band. The summary styles discard that controller and
    ''' return a new one on the same grid, so the caption setting made just below only affects the
    ''' discarded one in those cases.
    ''' </summary>
    Protected Overrides Function CreateTreeController(ByVal grid As UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        m_treeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        Dim l_uniqueBand As ZenleMexBand

        ' Bad and All share the PortDetail list action with insert, update and delete actions, so
        ' only these two views can edit port rows directly.
        If m_PortViewStyle = PortViewStyle.PortShowBad OrElse m_PortViewStyle = PortViewStyle.PortShowAll Then 'Whether ShowBad ports or ShowAll ports Then
            l_uniqueBand = m_treeController.PrimaryBand.AddChildBand(New UniqueActionSet("PortDetail.LIST", Nothing, "PortDetail.INSERT", "PortDetail.UPDATE", "PortDetail.DELETE", Nothing), False)
            l_uniqueBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
            ' The enum name is sent as the search key, so the Bad view passes "PortShowBad" and
            ' the All view passes "PortShowAll" along with the parent group's GUID.
            l_uniqueBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("PortSearchKey", m_PortViewStyle.ToString(), DbType.String, False))

            If m_PortViewStyle = PortViewStyle.PortShowAll Then
                l_uniqueBand.BandCaption = "All Ports"
            Else
                l_uniqueBand.BandCaption = "Bad Ports"
            End If

        ElseIf m_PortViewStyle = PortViewStyle.PortShowActive Then


            ' Active and Spare use their own action objects and filter child rows only by the
            ' parent group's GUID.
            l_uniqueBand = m_treeController.PrimaryBand.AddChildBand(New UniqueActionSet(New Unique.CAIRS.Common.Actions.PortAssigned(), Nothing), False)
            l_uniqueBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
            l_uniqueBand.BandCaption = "Active Ports"

        ElseIf m_PortViewStyle = PortViewStyle.PortShowSpare Then

            l_uniqueBand = m_treeController.PrimaryBand.AddChildBand(New UniqueActionSet(New Unique.CAIRS.Common.Actions.PortAvailable(), Nothing), False)
            l_uniqueBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
            l_uniqueBand.BandCaption = "Spare Ports"

        ElseIf m_PortViewStyle = PortViewStyle.PortShowCombinedSummary Then
            ' Combined is the general summary with the detailed summary nested beneath it as a
            ' child band.
            m_treeController = CreateTreeController_PortGeneralSummary(grid)
            CreateTreeController_AddDetailSummary(m_treeController)
        ElseIf m_PortViewStyle = PortViewStyle.PortShowGeneralSummary Then
            m_treeController = CreateTreeController_PortGeneralSummary(grid)
        ElseIf m_PortViewStyle = PortViewStyle.PortShowDetailedSummary Then
            m_treeController = CreateTreeController_PortDetailSummary(grid)
        End If

        Return m_treeController
    End Function

    ''' <summary>
    ''' Builds a read-only controller: the action set has no insert, update or delete actions. It
    ''' turns load-on-demand off and lets header clicks sort by several columns.
    ''' </summary>
    Private Function CreateTreeController_PortGeneralSummary(grid As UltraGrid) As UniqueGridTreeController
        Dim treeSummary As New UniqueGridTreeController(grid, New UniqueActionSet("PortGroup.LIST.GeneralSummary", "Available Port General Summary", Nothing, Nothing, Nothing, Nothing))

        treeSummary.UseLoadOnDemand = False
        treeSummary.GridHeaderClickAction = HeaderClickAction.SortMulti
        Return treeSummary
    End Function

    ''' <summary>
    ''' Same setup as the general summary, but backed by the detailed summary list action.
    ''' </summary>
    Private Function CreateTreeController_PortDetailSummary(grid As UltraGrid) As UniqueGridTreeController
        Dim treeSummary As New UniqueGridTreeController(grid, New UniqueActionSet("PortGroup.LIST.DetailSummary", "Available Port Detailed Summary", Nothing, Nothing, Nothing, Nothing))

        treeSummary.UseLoadOnDemand = False
        treeSummary.GridHeaderClickAction = HeaderClickAction.SortMulti
        Return treeSummary
    End Function


    ''' <summary>
    ''' Adds the detailed summary as a child band of the general summary. The view object is used
    ''' only to produce field names for the parent-row search.
    ''' </summary>
    Private Sub CreateTreeController_AddDetailSummary(treeSummary As UniqueGridTreeController)
        Dim l_PortDetailBySwitchAndUsage As New PortDetailBySwitchAndUsage.DisplayList()
        Dim detailSummaryBand As ZenleMexBand

        detailSummaryBand = treeSummary.PrimaryBand.AddChildBand(New UniqueActionSet("PortGroup.LIST.DetailSummary", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        ' Child rows are matched on three parent values: the switch GUID field, paired here with
        ' the name GUID, then the port prefix, then the card type.
        detailSummaryBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(l_PortDetailBySwitchAndUsage.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PortDetailBySwitchAndUsage.Fields.SwitchGUID, False), "GUID"))
        detailSummaryBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(l_PortDetailBySwitchAndUsage.SchemaRef.FnPortPrefix))
        detailSummaryBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(l_PortDetailBySwitchAndUsage.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.PortDetailBySwitchAndUsage.Fields.Card_Type, False)))

        detailSummaryBand.BandCaption = "Detailed Summary"

    End Sub

#Region " Port Group Display Helpers "

#End Region

#End Region

#Region "New Record Handling"

    ''' <summary>
    ''' A new top-level row is a port group and is tied to the switch being searched. Any deeper row
    ''' is a port detail, which takes its group key from its parent row and starts with an
    ''' availability flag of zero.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded

        ' if adding a port group
        If e.uniqueBand Is m_treeController.PrimaryBand Then
            ' fill in the key to the switch 
            e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.PortGroup.Fields.SwitchGUID.ToString(), m_treeController.PrimarySearchGuid)

        Else
            ' This instance is only used to resolve the GUID field name of the parent group row.
            Dim l_portGroup As New Unique.CAIRS.Common.Schema.PortGroup()
            ' fill in the key to the PortGroup
            e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.PortDetail.Fields.PortGroupGUID.ToString(), e.rowManagerForNewRow.ParentRowManager(l_portGroup.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.GUID, False)))

            ' default as being not null (node port availability status)
            e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.PortDetail.Fields.AvailInd.ToString(), CByte(0))
        End If

    End Sub

#End Region

#Region "Drag n Drop"

    Private Sub m_ultraGrid_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles m_ultraGrid.InitializeLayout
        ' Extended selection allows several port rows to be dragged together, and AllowDrop lets
        ' the grid receive its own drags.
        m_ultraGrid.DisplayLayout.Override.SelectTypeRow = SelectType.Extended
        m_ultraGrid.AllowDrop = True
    End Sub
    Private Sub m_ultraGrid_SelectionDrag(sender As Object, e As CancelEventArgs) Handles m_ultraGrid.SelectionDrag
        ' The selected-rows collection itself is the drag payload that DragDrop reads back.
        m_ultraGrid.DoDragDrop(m_ultraGrid.Selected.Rows, DragDropEffects.Move)
    End Sub
    ''' <summary>
    ''' Every drag over the grid is accepted as a move. When the pointer comes within 20 pixels of
    ''' the top or bottom edge (client coordinates), the grid scrolls one line in that direction.
    ''' </summary>
    Private Sub m_ultraGrid_DragOver(sender As Object, e As DragEventArgs) Handles m_ultraGrid.DragOver
        e.Effect = DragDropEffects.Move

        Dim grid As UltraGrid = TryCast(sender, UltraGrid)
        Dim p As Point = grid.PointToClient(New Point(e.X, e.Y))

        '//  Get the UIElement and see if it is part of a row            
        If p.Y < 20 Then
            m_ultraGrid.ActiveRowScrollRegion.Scroll(RowScrollAction.LineUp)
        ElseIf p.Y > grid.Height - 20 Then
            m_ultraGrid.ActiveRowScrollRegion.Scroll(RowScrollAction.LineDown)
        End If

    End Sub

    ''' <summary>
    ''' Moves dragged port rows to another group by rewriting their PortGroupGUID cells, then asks
    ''' the MDI parent to save. The drop is ignored if no row is under the pointer, nothing was
    ''' dragged, or the first dragged row is itself a group, since groups have no parent.
    ''' </summary>
    Private Sub m_ultraGrid_DragDrop(sender As Object, e As DragEventArgs) Handles m_ultraGrid.DragDrop
        Dim uiElement As Infragistics.Win.UIElement = m_ultraGrid.DisplayLayout.UIElement.ElementFromPoint(m_ultraGrid.PointToClient(New Point(e.X, e.Y)))
        Dim dropRow As UltraGridRow = TryCast(uiElement.GetContext(GetType(UltraGridRow), True), UltraGridRow)
        If dropRow Is Nothing Then
            Return
        End If
        Dim selectedRows As SelectedRowsCollection = TryCast(e.Data.GetData(GetType(SelectedRowsCollection)), SelectedRowsCollection)
        If selectedRows Is Nothing OrElse selectedRows.Count = 0 Then
            Return
        End If
        Dim firstSelectedRow As UltraGridRow = selectedRows(0)
        If Not firstSelectedRow.HasParent() Then
            Return
        End If
        Dim selectedRowGuid As Guid
        Dim l_portDetail As New Unique.CAIRS.Common.Schema.PortDetail()
        Dim l_newParentPortGroup As New Unique.CAIRS.Common.Schema.PortGroup

        ' Only the first dragged row's group is used to detect a drop onto the same group. Every
        ' selected row is still reassigned below.
        Dim l_guidIgnoreTrue As Guid = CType(firstSelectedRow.Cells(l_portDetail.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.PortGroupGUID, False)).Value, Guid)

        ' Dropping on a port row targets that port's group. For example, ports from group A
        ' dropped on a port of group B are all given B's GUID, while a drop on another port of A
        ' does nothing.
        If dropRow.HasParent() Then
            selectedRowGuid = CType(dropRow.Cells(l_portDetail.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.PortGroupGUID, False)).Value, Guid)
            If selectedRowGuid = l_guidIgnoreTrue Then
                Return
            End If
        Else
            ' are we trying to drop it onto a parent (i.e. the current parent) ?
            Dim parentRowGuid As Guid = CType(dropRow.Cells(l_newParentPortGroup.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.GUID, False)).Value, Guid)


            Dim l_isNew As Boolean
            Try
                l_isNew = IsPortGroupNew(parentRowGuid)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                Return
            End Try
            If l_isNew Then
                DisplayMessage.ShowMessage("You have to save the newly created group before assigning ports.", MsgBoxStyle.OkOnly, Nothing)
                Return
            End If


            If parentRowGuid = l_guidIgnoreTrue Then
                ' trying to drop on parent
                Return  ' do nothing
            Else
                selectedRowGuid = parentRowGuid ' set new parent row guid
            End If
        End If

        If dropRow IsNot Nothing Then

            Dim idx As Integer = dropRow.Index

            For Each row As UltraGridRow In selectedRows
                row.Cells(l_portDetail.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.PortGroupGUID, False)).Value = selectedRowGuid
            Next

        End If

        CType(MdiParent, Frm_SwitchMain).saveParent()
    End Sub

    ''' <summary>
    ''' Errors from the lookup are passed to the caller. If "IsAssigned" is missing, CBool(Nothing) is
    ''' False, so the group is treated as new and the drop is refused.
    ''' </summary>
    Private Function IsPortGroupNew(ByVal portGroupGuid As Guid) As Boolean
        ' Asks the IsNewGroup action about this group within the current switch, then reads the
        ' answer from the IsAssigned entry.
        Dim l_model As New ModelState("PortGroup.LIST.IsNewGroup")
        l_model.HashTable.Add("GUID", m_treeController.PrimarySearchGuid)
        l_model.HashTable.Add("PortGroupGUID", portGroupGuid)
        WinController.TransferControlNoUI(l_model)
        If CBool(l_model.HashTable("IsAssigned")) Then
            Return False
        Else
            Return True
        End If
    End Function


#End Region

#Region " Context Menu "
    Private m_helpPortGroupClicked As Group
    ''' <summary>
    ''' Resets the stored group on every right-click so that a group from an earlier click cannot be
    ''' reused. The helper is built only for unchanged group rows, so an edited or unsaved group
    ''' still shows the range items, but ManageUpdatePortRange then refuses it with a message.
    ''' </summary>
    Private Sub m_treeController_BeforeBuildContextMenu(
                        sender As Object,
                        e As UniqueGridTreeController.BeforeBuildContextMenuEventArgs
                        ) Handles m_treeController.BeforeBuildContextMenu

        Dim clickedRow As UniqueRowManager = e.RowManagerForClickedRow
        m_helpPortGroupClicked = Nothing ' make sure this is Nothing if the menu is not a port group

        If IsPortGroupRow(clickedRow) Then
            If Not HasRowChanged(clickedRow) Then
                m_helpPortGroupClicked = GetPortGroupHelper(clickedRow)
            End If

            e.ContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("Add Range to Group", AddressOf PortGroup_AddRangeClicked))
            e.ContextMenu.MenuItems.Add(New System.Windows.Forms.MenuItem("Delete Range from Group", AddressOf PortGroup_DeleteRangeClicked))
        End If
    End Sub

    Private Sub PortGroup_AddRangeClicked(
                            sender As Object,
                            e As EventArgs
                            )
        ManageUpdatePortRange(FrmSwitchPortAddRange.PortRangeAction.AddRange)
    End Sub

    Private Sub PortGroup_DeleteRangeClicked(
                        sender As Object,
                        e As EventArgs
                        )
        ManageUpdatePortRange(FrmSwitchPortAddRange.PortRangeAction.DeleteRange)
    End Sub

    ''' <summary>
    ''' Port groups are the top-level rows, so any row with a parent row manager is a port. A
    ''' missing row counts as not a group.
    ''' </summary>
    Private Function IsPortGroupRow(
                        ByVal rowManager As UniqueRowManager
                        ) As Boolean

        If rowManager Is Nothing Then
            Return False
        ElseIf rowManager.ParentRowManager IsNot Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Function HasRowChanged(
                        ByVal rowManager As UniqueRowManager
                        ) As Boolean
        ' Added, modified and deleted rows all count as changed, so only rows in the Unchanged
        ' state can be wrapped in a Group helper.
        Return (rowManager.RelatedDataRow.RowState <> DataRowState.Unchanged)
    End Function

    Private Function GetPortGroupHelper(
                        ByVal rowManager As UniqueRowManager
                        ) As Group

        Return New Group(rowManager.RelatedDataRow)
    End Function

    ''' <summary>
    ''' Ribbon entry points work on the tree's active row instead of a right-clicked row.
    ''' </summary>
    Public Sub AddRangeToSelectedPortGroup()
        ManageUpdatePortRangeFromRibbon(FrmSwitchPortAddRange.PortRangeAction.AddRange)
    End Sub

    Public Sub DeleteRangeFromSelectedPortGroup()
        ManageUpdatePortRangeFromRibbon(FrmSwitchPortAddRange.PortRangeAction.DeleteRange)
    End Sub

    ''' <summary>
    ''' Applies the same group test and unchanged-row rule as the context menu, and explains the
    ''' requirement when the active row is not a group.
    ''' </summary>
    Private Sub ManageUpdatePortRangeFromRibbon(p_portRangeAction As FrmSwitchPortAddRange.PortRangeAction)
        Dim activeRowManager As UniqueRowManager
        activeRowManager = m_treeController.ActiveRowManager
        If IsPortGroupRow(activeRowManager) = False Then
            DisplayMessage.Show("Please select a port group from any of the available port views.", "Select Port Group", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            m_helpPortGroupClicked = Nothing
            If Not HasRowChanged(activeRowManager) Then m_helpPortGroupClicked = GetPortGroupHelper(activeRowManager)

            ManageUpdatePortRange(p_portRangeAction)
        End If
    End Sub

    ''' <summary>
    ''' Runs the range dialog for the stored group in a loop until the user stops. The same dialog
    ''' instance is reused on each pass and disposed by the Using block. Any result other than
    ''' Cancel counts as confirmation and calls SaveRange.
    ''' </summary>
    Private Sub ManageUpdatePortRange(
                        ByVal p_portRangeAction As FrmSwitchPortAddRange.PortRangeAction
                        )
        Dim haveSaved As Boolean
        Try
            ' Pending tree edits block the dialog, so that the reload at the end cannot discard
            ' unsaved work.
            If (m_treeController.HasChanges) Then
                ' does not work, do not allow
                DisplayMessage.ShowMessage("Please save your changes before managing the port range.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            If m_helpPortGroupClicked Is Nothing Then
                DisplayMessage.ShowMessage("The range for the selected group cannot be managed.  Please save any changes made and try again.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Using frm As New FrmSwitchPortAddRange(m_helpPortGroupClicked, p_portRangeAction)
                Dim resultfrmshow As DialogResult
                haveSaved = False
                ' Show Modal 
                While True
                    resultfrmshow = frm.ShowDialog(Me)
                    ' Cancel before any successful save returns without reloading, because nothing
                    ' changed. Cancel after a save leaves the loop so that the tree is reloaded.
                    If resultfrmshow = Windows.Forms.DialogResult.Cancel Then
                        If haveSaved Then

                            Exit While
                        Else

                            Return
                        End If
                    Else
                        Try
                            ' A failed save shows the error and reopens the dialog; answering Yes
                            ' to the prompt also reopens it, and No leaves the loop.
                            frm.SaveRange()
                            haveSaved = True
                            If DisplayMessage.Show("The range was updated successfully.  Manage another range?", "Manage Another Range", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                Exit While
                            End If
                        Catch ex As Exception
                            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                        End Try
                    End If
                End While
                ' Reloads the tree so that port rows reflect the ranges just saved.
                m_treeController.ReloadData()
            End Using

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


#End Region

End Class
