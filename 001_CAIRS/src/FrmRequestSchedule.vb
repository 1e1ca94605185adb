' Lists scheduled script requests, shows each request's arguments in a child band, and lets the
' user cancel a request from the grid's context menu. The constructor gives the base form an
' action set for listing and updating the history. When the base creates the tree controller, the
' override stores it, adds the menu item, attaches the argument band and subscribes to data loads.
' Each load reformats the date columns and opens blank end dates for editing. Cancelling sends the
' request GUID through the controller and then reloads.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.Event
Imports Unique.Base
Imports Unique.CAIRS.Common.Schema.Tables
Public Class FrmRequestSchedule
    Inherits FrmGenericListDetails


    ''' <summary>
    ''' Set from CreateTreeController_AfterTreeControllerCreated to the controller the base form
    ''' created.
    ''' </summary>
    Private WithEvents m_treeReference As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_dtPicker As ControlUtilities.DateTimePickerDropDown


    Public Sub New()
        'Set the actionSet...
        MyBase.New(MyActionSet, True, True)
        'initialize components
        InitializeComponent()
        ' GridControl1 only exists after InitializeComponent, so this check and subscription must
        ' come after that call.
        If Me.GridControl1 IsNot Nothing Then AddHandler GridControl1.UltraGrid.InitializeLayout, AddressOf GridControl1_InitializeLayout
    End Sub

    Private Sub GridControl1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
    End Sub


    Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
        ' The first and fourth arguments name the list and update actions for the script history,
        ' and the last is the caption; the other slots are left empty.
        Dim actionSet As ControlUtilities.Generic.UniqueActionSet = New ControlUtilities.Generic.UniqueActionSet("SetMainScriptHistory.LIST", Nothing, Nothing, "SetMainScriptHistory.UPDATE", Nothing, "Configured Set Script History")
        actionSet.ImageForBanner = My.Resources.Images.WOPR_Scripts_32
        Return actionSet
    End Function

    'Adds 'cancel request' menu item to context menu:
    Private Sub AddCancelRequestToContextMenu(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        Dim cm As ContextMenu
        ' Reuses a menu the grid already has, so items added elsewhere are kept.
        If treeController.UltraGridRef.ContextMenu Is Nothing Then
            cm = New ContextMenu
            treeController.UltraGridRef.ContextMenu = cm
        Else
            cm = treeController.UltraGridRef.ContextMenu
        End If
        ' Matching on the item text stops a second "Cancel Request" entry if this runs again for
        ' the same grid.
        Dim canAdd = True
        For Each menuItem As MenuItem In cm.MenuItems
            If menuItem.Text = "Cancel Request" Then
                canAdd = False
                Exit For
            End If
        Next
        If canAdd Then
            Dim mi As MenuItem = New MenuItem("Cancel Request", AddressOf cancelRequestClick)
            cm.MenuItems.Add(mi)
        End If
    End Sub


    'Responsible for cancelling a scheduled scripts
    Private Sub cancelRequestClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Only top-band rows are requests, so an active argument row in the child band gets the
        ' "select a request" prompt.
        If m_treeController.ActiveRow IsNot Nothing AndAlso m_treeController.ActiveRow.Band.Index = 0 Then
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = m_treeController.ActiveRow
            ' A request whose Start_Date is DBNull cannot be cancelled.
            If Not row.Cells(SetMainScriptHistory.Fields.Start_Date.ToString).Value Is System.DBNull.Value Then
                If DisplayMessage.Show("Are you sure you would like to cancel the selected request?", String.Empty, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Try
                        ' The request GUID goes under the "GUID" key of a state named for the
                        ' cancel action, and TransferControl runs that state.
                        Dim localState As New Unique.Utilities.ModelState("SetMainScriptHistory.UPDATE.CancelScheduledRequest")
                        localState.HashTable("GUID") = row.Cells(SetMainScriptHistory.Fields.RequestGUID.ToString).Value
                        CAIRS.WinController.TransferControl(localState)
                        ' Reloading happens only if the transfer did not throw. On failure, the
                        ' error is wrapped with the original as its inner exception and nothing is
                        ' reloaded.
                        m_treeController.ReloadData()
                    Catch ex As Exception
                        Dim err As New Exception("Failed to cancel selected request. " & ex.Message, ex)
                        DisplayMessage.ShowErrorForm(Me, err, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                    End Try
                End If
            Else
                DisplayMessage.Show("Only request with a Start Date can be cancelled.")
            End If
        Else
            DisplayMessage.Show("Please select a request to Cancel.")
        End If
    End Sub


    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        m_treeReference = treeController
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        AddCancelRequestToContextMenu(treeController)
        'Create Parameter child band
        Dim detailBand As ControlUtilities.GridTreeController.ZenleMexBand = treeController.PrimaryBand.AddChildBand(ChildBandActionSet, False)
        detailBand.BandCaption = "Script Arguments"
        ' Maps the parent row's RequestGUID value to the "GUID" search key, so each child band
        ' loads only that request's arguments.
        detailBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(SetMainScriptHistory.Fields.RequestGUID.ToString, "GUID"))
        ' Subscribed each time a tree controller is created, so the formatting below runs after
        ' every data load.
        AddHandler treeController.DataLoaded, AddressOf treeController_DataLoaded
    End Sub

    Private Sub treeController_DataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        TreeController.UltraGridRef.DisplayLayout.Bands(0).Columns(SetMainScriptHistory.Fields.Start_Date.ToString).Format = "MM/dd/yyyy hh:mm:ss tt"
        TreeController.UltraGridRef.DisplayLayout.Bands(0).Columns(SetMainScriptHistory.Fields.EndDate.ToString).Format = "MM/dd/yyyy hh:mm:ss tt"
        TreeController.UltraGridRef.DisplayLayout.Bands(0).Columns(SetMainScriptHistory.Fields.EndDate.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DateTime
        ' Date.Now is read at load time, so the minimum stays fixed until the next reload.
        TreeController.UltraGridRef.DisplayLayout.Bands(0).Columns(SetMainScriptHistory.Fields.EndDate.ToString).MinValue = Date.Now

        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In m_treeController.UltraGridRef.Rows
            If row.Band.Index = 0 Then
                ' Only top-band rows with a blank end date become editable. The editor control is
                ' removed and the default style replaces the column's DateTime style, while rows
                ' that already have an end date keep the column settings.
                If row.Cells(SetMainScriptHistory.Fields.EndDate.ToString).Value Is System.DBNull.Value Then
                    'Allow user to set the enddate based on the startdate/duration
                    row.Cells(SetMainScriptHistory.Fields.EndDate.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    row.Cells(SetMainScriptHistory.Fields.EndDate.ToString).EditorControl = Nothing
                    row.Cells(SetMainScriptHistory.Fields.EndDate.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Default
                End If
            End If
        Next


    End Sub

    Private Function ChildBandActionSet() As ControlUtilities.Generic.UniqueActionSet
        ' The argument band gets only a select action, with no update, insert or delete actions.
        Return New ControlUtilities.Generic.UniqueActionSet("SwitchRequestParameterDetailed.SELECT", Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function

End Class
