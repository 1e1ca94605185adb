''' <summary>
''' Provides the assigned-inventory menu form: the shared Settings builds the view list, caption,
''' banner and a custom "find equipment or services with no related account" action, and
''' RelatedActions groups the actions it secures. Choosing the custom view turns on user group-by on
''' grdPickList, which in turn switches off search-on-demand when the tree loads. After the load,
''' the first child band becomes the group-by band, and CallSummaryManager adds total rows. The
''' custom action runs as an asynchronous command, and its result DataSet is opened in a separate
''' list form.
''' </summary>
Public Class FrmAssignedInvMenu
    Inherits CAIRSMenuSummaryTreeForm

#Region "Constants"
	''' <summary>
	''' The same string is added to the view list in Settings and matched in ViewGroupRelatedColumn,
	''' so both places must keep it identical.
	''' </summary>
	Private Const mc_CustomView As String = "Custom View"
#End Region

#Region "Fields"

	''' <summary>
	''' Both grid fields are declared WithEvents so that Handles clauses can attach to them; they
	''' point at the designer's grdPickList and its inner UltraGrid.
	''' </summary>
	Private WithEvents m_grdCalls As Infragistics.Win.UltraWinGrid.UltraGrid
	Private WithEvents m_cairsGridCalls As CAIRS.GridControl
	''' <summary>
	''' Shared across all instances and replaced on every call to Settings, so it holds the action
	''' object from the most recent menu build.
	''' </summary>
	Private Shared m_actions As Unique.CAIRS.Common.Actions.AssignedInventoryReportFuture

#End Region


#Region "Constructors"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings runs before the base constructor and before InitializeComponent, so it cannot
        ' use any instance members.
        MyBase.New(Settings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.m_cairsGridCalls = Me.grdPickList
        Me.m_grdCalls = grdPickList.UltraGrid
    End Sub

#End Region


    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        'create actions attribute for assigned inventory reports
        m_actions = New Unique.CAIRS.Common.Actions.AssignedInventoryReportFuture

        Dim menuSettings As New CAIRSMenuListForm.MenuListHelper(m_actions)
        menuSettings.BannerImage = My.Resources.Images.EQ_Assigned_24
        menuSettings.Caption = "Assigned Inventory"
		Dim imgList As New System.Windows.Forms.ImageList
		imgList.TransparentColor = System.Drawing.Color.Transparent

		menuSettings.ImageList = imgList

        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Account_Number))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Site))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Account_Number))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.end_User_Individual_Name))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Item_Type))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Billable_Cost_Type_Name))
        menuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.AssignedInvReport.Fields.Item_Number_or_Name))
        menuSettings.ViewList.Add(mc_CustomView)

        ' This key must match the Case in DoAction_ProcessActionGroup, or the action falls through
        ' to the base handler.
        Dim childItemsGroup As New CAIRS.ControlUtilities.Generic.UniqueActionSet("EquipmentServiceAssignedItem.LIST.FindEquipmentOrServicesWithoutCoveringAccount")
        childItemsGroup.CustomCaption = "Find equipment or services with no related account"
        menuSettings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(childItemsGroup))

        Return menuSettings

    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim sg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.AssignedInventoryReportFuture)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.ConfiguredItemByAccount, "Configured Item Lookup")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignmentAccount, "Assigned Accounts")
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceAssignedItem, "Equipment and Services")

        Return sg

    End Function

	''' <summary>
	''' Only the custom key registered in Settings is handled here; it is run as a command that
	''' cannot be cancelled, and every other key goes to the base class.
	''' </summary>
	Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet)
		Select Case actionSet.ListActionKey
			Case "EquipmentServiceAssignedItem.LIST.FindEquipmentOrServicesWithoutCoveringAccount"
				Dim cmd As New Unique.CoreBase.Root.GeneralCommandBase(actionSet.ListActionKey, "Finding records with equipment or services that have no related account.")
				cmd.CanCancel = False
                ' The handler is attached to this command instance and detached in
                ' DoAction_ActionFinished, so each run adds exactly one handler and then removes
                ' it.
                AddHandler cmd.AsyncCommandEnded, AddressOf DoAction_ActionFinished
                UIHelper.CoreExecutionManager.RunCommandWithNotification(cmd)
			Case Else
				MyBase.DoAction_ProcessActionGroup(actionSet)
		End Select
	End Sub

	''' <summary>
	''' Runs when the asynchronous command ends; it reads the result from the command's model state
	''' under the "DataSet" key and shows it in a new list form.
	''' </summary>
	Private Sub DoAction_ActionFinished(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf DoAction_ActionFinished

        Dim frmList As New FrmConfiguredItemOverlappingAccountListMain("Related items with equipment or services that have no covering account.")
		Dim ds As System.Data.DataSet = CType(e.TransferCommand.ModelState.HashTable("DataSet"), System.Data.DataSet)
		frmList.ShowForm(ds)
	End Sub

    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        ' The group-by band is cleared on every view change; AfterTreeDataLoaded sets it again
        ' only for the custom view.
        Me.grdPickList.GroupByBand = Nothing
        Select Case viewGroupName
            Case mc_CustomView

                Me.grdPickList.AllowCustomGroupBy = True
                ' For the custom view, the column keys the user grouped by are returned in place
                ' of the base class's column.
                Return Me.grdPickList.GetGroupByColumnKeys

            Case Else
                Me.grdPickList.AllowCustomGroupBy = False

        End Select


        Return MyBase.ViewGroupRelatedColumn(viewGroupName)

    End Function

    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
        Dim result = MyBase.CreateTreeController(listActionKey)
        ' Every tree built by this form loads child rows on demand.
        result.UseLoadOnDemand = True
        Return result
    End Function


    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
    End Sub

    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
        ' Reads the flag set by ViewGroupRelatedColumn: for example, the custom view sets
        ' AllowCustomGroupBy True, so search-on-demand is False; every other view sets it False,
        ' so search-on-demand is True.
        treeController.UseSearchOnDemand = Not Me.grdPickList.AllowCustomGroupBy
        MyBase.LoadTreeDataAsync(treeController)
    End Sub

    Protected Overrides Sub AfterTreeDataLoaded()
        If Me.grdPickList.AllowCustomGroupBy Then
            Dim bands As List(Of CAIRS.ControlUtilities.GridTreeController.ZenleMexBand) = Me.TreeControllerForForm.PrimaryBand.ChildBandList
            ' With no child band list, custom grouping is turned off and the method returns early,
            ' so no summaries are managed on this load.
            If bands Is Nothing Then
                Me.grdPickList.GroupByBand = Nothing
                Me.grdPickList.AllowCustomGroupBy = False
                Exit Sub
            ElseIf bands.Count > 0 Then
                ' An empty list (Count 0) leaves GroupByBand as Nothing, because
                ' ViewGroupRelatedColumn already cleared it.
                Me.grdPickList.GroupByBand = bands(0).GridBand
            End If
        End If

        CallSummaryManager.ManageSummary(Me.m_UltraGrid, MyBase.m_lastViewLoaded, "Simple List")

    End Sub

    Private Sub m_cairsGridCalls_OutlookGroupByChanged(ByVal sender As Object, ByVal e As CAIRS.GridControl.OutlookGroupByChangedEventArgs) Handles m_cairsGridCalls.OutlookGroupByChanged
        ' Every change to the outlook group-by is passed on to InitForm.
        Me.InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmConfiguredItemAccountEquipmentMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), Nothing)

    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get

    End Property

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.BilledAssignment
        End Get
    End Property

    ''' <summary>
    ''' Adds grand-total summary rows to the top band of a grid, but only when it is not showing the
    ''' simple list view.
    ''' </summary>
    Public Class CallSummaryManager
        Public Shared Sub ManageSummary(ByVal ultraGridCalls As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal lastViewLoaded As String, ByVal simpleSummaryViewKey As String)
            ' The view counts as simple only when its key equals simpleSummaryViewKey exactly; for
            ' example, "Simple List" gives True.
            ManageSummary(ultraGridCalls, lastViewLoaded = simpleSummaryViewKey)
        End Sub
        Public Shared Sub ManageSummary(ByVal ultraGridCalls As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal isSimpleListView As Boolean)
            ' A grid whose first band has no columns is left untouched.
            If ultraGridCalls.DisplayLayout.Bands(0).Columns.Count = 0 Then
                Return
            End If
            Dim level0Band As Infragistics.Win.UltraWinGrid.UltraGridBand
            Dim level1Band As Infragistics.Win.UltraWinGrid.UltraGridBand

            If isSimpleListView Then
                level1Band = Nothing
                level0Band = ultraGridCalls.DisplayLayout.Bands(0)

            Else
                level1Band = ultraGridCalls.DisplayLayout.Bands(0)
                ' In a non-simple view, the grid must have at least two bands, because Bands(1) is
                ' read here.
                level0Band = ultraGridCalls.DisplayLayout.Bands(1)
            End If

            If level1Band Is Nothing Then Exit Sub

            ultraGridCalls.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells

            ultraGridCalls.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
            level1Band.SummaryFooterCaption = String.Empty
            ' Summaries are added only while the band has none, which avoids duplicate keys when
            ' the method runs again on the same band.
            If level1Band.Summaries.Count = 0 Then
                Dim countColonIdColumnName As String = Unique.CAIRS.Common.Schema.View.AssignedInventoryFutureSummary.Fields.Account_Count.ToString
                Dim oneTime As String = Unique.CAIRS.Common.Schema.View.AssignedInventoryFutureSummary.Fields.Total_One_Time_Charges.ToString
                Dim recur As String = Unique.CAIRS.Common.Schema.View.AssignedInventoryFutureSummary.Fields.Total_Recurring_Charges.ToString
                Dim qty As String = Unique.CAIRS.Common.Schema.View.AssignedInventoryFutureSummary.Fields.Total_Quantity.ToString

                ' This Count summary's format has no placeholder, so it shows only the word
                ' "Totals" in the first column, as a row label.
                level1Band.Summaries.Add("TTotals", Infragistics.Win.UltraWinGrid.SummaryType.Count, level1Band.Columns(0), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                level1Band.Summaries.Add("TCount", Infragistics.Win.UltraWinGrid.SummaryType.Count, level1Band.Columns(countColonIdColumnName), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                ' Sums over the view's one-time charge column, shown in currency format; for
                ' example, rows of 10 and 5 show 15 formatted in the current culture's currency.
                level1Band.Summaries.Add("TOneTime", Infragistics.Win.UltraWinGrid.SummaryType.Sum, level1Band.Columns(oneTime), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                level1Band.Summaries.Add("TRecur", Infragistics.Win.UltraWinGrid.SummaryType.Sum, level1Band.Columns(recur), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                level1Band.Summaries.Add("TQty", Infragistics.Win.UltraWinGrid.SummaryType.Sum, level1Band.Columns(qty), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

                level1Band.Summaries("TTotals").DisplayFormat = "Totals"
                level1Band.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                level1Band.Summaries("TCount").DisplayFormat = "{0}"
                level1Band.Summaries("TOneTime").DisplayFormat = "{0:c}"
                level1Band.Summaries("TRecur").DisplayFormat = "{0:c}"
                level1Band.Summaries("TQty").DisplayFormat = "{0}"
            End If
        End Sub
    End Class
End Class
