' Presents a search grid for one kind of work-order component, and lets the user either attach a
' chosen row to the calling work order or open it for editing. The constructor maps the caller's
' component key to an internal component name and banner text. SetupForm then picks the matching
' list action, builds the grid tree controller and hands it to the search control. A double-click
' builds an OrderComponentItem and checks for open or on-hold related orders and troubles; it then
' either queues the item on a new work order or saves the assignment at once. The context menu's
' edit entry routes on the same SelectedComponent value, so it must be set before SetupForm runs.
Option Explicit On

Imports Unique
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CUtil


Public Class frm_ComponentSearch

    Inherits CAIRSMainFormBase

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The calling work-order form, which supplies the work order GUID, number and info, the
    ''' IsNewWorkOrder flag, the pending-component list and activity logging. It is assigned from
    ''' the constructor's callingForm, so the caller must pass a FrmParent_WorkOrderMain.
    ''' </summary>
    Private frmParent As FrmParent_WorkOrderMain
    ''' <summary>
    ''' Created anew in ComponentAssignmentOKAY each time a conflict check finds related orders or
    ''' troubles.
    ''' </summary>
    Private frmOtherTandO As frmOtherOrdersAndTroubles
    ''' <summary>
    ''' Declared WithEvents so the DoubleClickRow and AfterBuildContextMenu handlers below are bound
    ''' to whichever controller SetupListTree assigns here.
    ''' </summary>
    Private WithEvents SelectTreeController As UniqueGridTreeController
    ''' <summary>
    ''' Internal component name, such as "SetDevices", "Circuits" or "BillingAccounts". SetupForm,
    ''' SelectRow, EditComponent and ExecuteDeleteRecord all branch on it, and it is sent as the
    ''' "Component" value when a row is assigned. It stays Nothing when the constructor meets an
    ''' unknown key.
    ''' </summary>
    Private SelectedComponent As String
    ''' <summary>
    ''' List action chosen by SetupForm; its CustomCaption becomes the grid band caption.
    ''' </summary>
    Private actionSet As ControlUtilities.Generic.UniqueActionSet
    ''' <summary>
    ''' Work order GUID recorded whenever an edit form is opened through this form.
    ''' ExecuteDeleteRecord sends it as "WorkOrderGUID", and EditSetDevice uses it to decide whether
    ''' to log activity.
    ''' </summary>
    Private m_workOrderGUID As Guid
    ''' <summary>
    ''' True only for the "Search Devices Details" key. It selects the ".All" list action and makes
    ''' AssignRow_BuildComponent also capture the set's main GUID as AltGuid.
    ''' </summary>
    Private m_SelectedSearchDevicesDetails As Boolean

    ''' <summary>
    ''' Holds the IsPreWO flag passed to the constructor.
    ''' </summary>
    Private PreWOTT As Boolean


    ''' <summary>
    ''' ComponentKey accepts both a short key and its banner-style form; for example, "Account" and
    ''' "Search Accounts" both become BillingAccounts. The default empty key falls through to the
    ''' unknown-component message.
    ''' </summary>
    Public Sub New(ByVal callingForm As System.Windows.Forms.Form, Optional ByVal ComponentKey As String = "", Optional ByVal IsPreWO As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        frmParent = callingForm
        PreWOTT = IsPreWO

        ' Each case sets the internal component name and the search banner; the name chosen here
        ' is what SetupForm matches on next.
        Select Case ComponentKey
            Case "Account", "Search Accounts"
                SelectedComponent = "BillingAccounts"
                GridSearchControl1.BannerLabelText = "Search Accounts"

            ' All three keys share the SetDevices component, but only the Details key sets the
            ' flag. "Search EWSD" therefore behaves exactly like "Search Devices", banner
            ' included.
            Case "Search Devices", "Search Devices Details", "Search EWSD"
                If ComponentKey = "Search Devices Details" Then
                    GridSearchControl1.BannerLabelText = "Search Devices Details"
                    m_SelectedSearchDevicesDetails = True
                Else
                    GridSearchControl1.BannerLabelText = "Search Devices"
                    m_SelectedSearchDevicesDetails = False
                End If
                SelectedComponent = "SetDevices"

            Case "Search Circuits"
                SelectedComponent = "Circuits"
                GridSearchControl1.BannerLabelText = "Search Circuits"
            Case "Subscribers", "Search Subscribers"
                SelectedComponent = "Subscribers"
                GridSearchControl1.BannerLabelText = "Search Subscribers"
            Case "Hardware", "Search Hardware"
                SelectedComponent = "Hardware"
                GridSearchControl1.BannerLabelText = "Search Hardware"

            Case "StandardSetDevice", "Search Standard Set Device"
                SelectedComponent = "StandardSetDevice"
                GridSearchControl1.BannerLabelText = "Search Standard Set Device"

            Case "BulkImportProject", "Search Bulk Import Project"
                SelectedComponent = "BulkImportProject"
                GridSearchControl1.BannerLabelText = "Search Bulk Import Project"

            Case "Search Cell Phones"
                SelectedComponent = "CellPhones"
                GridSearchControl1.BannerLabelText = "Search Cell Phones"

            Case "AuthCodes"
                SelectedComponent = "AuthCodes"
                GridSearchControl1.BannerLabelText = "Search Auth Codes"

            Case "General"
                SelectedComponent = "General"
                GridSearchControl1.BannerLabelText = "Search General Tasks"

            Case "LandRadios"
                SelectedComponent = "LandRadios"
                GridSearchControl1.BannerLabelText = "Search Land Radios"

            Case "AS5300Sets"
                SelectedComponent = "AS5300Sets"
                GridSearchControl1.BannerLabelText = "Search AS5300 Sets"

            Case "CiscoSets"
                SelectedComponent = "CiscoSets"
                GridSearchControl1.BannerLabelText = "Search Cisco Sets"

            Case Else

                ' Execution continues after the message: SelectedComponent stays Nothing,
                ' SetupForm matches no case, and SelectTreeController is never assigned before
                ' InitControl receives it.
                DisplayMessage.ShowMessage("Unknown Component: " + ComponentKey)

        End Select

        ' Must run after frmParent and the Details flag are set, because SetupListTree reads the
        ' parent's work order GUID and SetupForm reads the flag.
        SetupForm()

    End Sub

#End Region

    ''' <summary>
    ''' Builds the grid controller for the given list action and loads it. The only model-state item
    ''' passed is the parent's work order GUID, as a string under "WorkOrderGUID".
    ''' </summary>
    Private Sub SetupListTree(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)

        Dim modelStateItem As New List(Of Unique.Utilities.UniqueModelStateItem)

        modelStateItem.Add(New UniqueModelStateItem("WorkOrderGUID", frmParent.WorkOrderGUID.ToString))

        Me.SelectTreeController = CreateTreeController(grdObjectList.uGrid, actionSet)
        ' Set before LoadData so the on-demand search mode is already in place when the list is
        ' first requested.
        Me.SelectTreeController.UseSearchOnDemand = True
        Me.SelectTreeController.LoadData(modelStateItem)

    End Sub

    ''' <summary>
    ''' Wraps the grid in a tree controller for the action set. It uses the action set's
    ''' CustomCaption as the primary band caption, but keeps that caption hidden.
    ''' </summary>
    Private Function CreateTreeController(ByVal grid As UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As UniqueGridTreeController

        Dim returnValue As UniqueGridTreeController = New UniqueGridTreeController(grid, p_actionSet)

        returnValue.PrimaryBand.BandCaption = p_actionSet.CustomCaption
        returnValue.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.[False]

        Return returnValue
    End Function

    ''' <summary>
    ''' Maps SelectedComponent to the list action key. Several keys differ from the component name;
    ''' for example, Circuits uses "Circuit.LIST", BillingAccounts uses "BillingAccount.LIST" and
    ''' AuthCodes uses "AuthorizationCodes.LIST".
    ''' </summary>
    Private Sub SetupForm()

        Select Case SelectedComponent

            Case "Subscribers"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("Subscribers.LIST")
                Me.SetupListTree(actionSet)

            Case "Hardware"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("Hardware.LIST")
                Me.SetupListTree(actionSet)

            Case "StandardSetDevice"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("StandardSetDevice.LIST")
                Me.SetupListTree(actionSet)

            Case "BulkImportProject"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("BulkImportProject.LIST")
                Me.SetupListTree(actionSet)

            Case "Circuits"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("Circuit.LIST")
                Me.SetupListTree(actionSet)

            Case "BillingAccounts"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("BillingAccount.LIST")
                Me.SetupListTree(actionSet)

            Case "SetDevices"
                ' The Details search lists every configured-set location through the ".All"
                ' action, while the plain device search uses the base list.
                If m_SelectedSearchDevicesDetails Then
                    actionSet = New ControlUtilities.Generic.UniqueActionSet("ConfiguredSetsLocation.LIST.All")
                Else
                    actionSet = New ControlUtilities.Generic.UniqueActionSet("ConfiguredSetsLocation.LIST")
                End If
                Me.SetupListTree(actionSet)

            Case "CellPhones"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("CellPhone.LIST")
                Me.SetupListTree(actionSet)

            Case "AuthCodes"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("AuthorizationCodes.LIST")
                Me.SetupListTree(actionSet)

            Case "General"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("GeneralTask.LIST")
                Me.SetupListTree(actionSet)

            Case "LandRadios"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("LandRadio.LIST")
                Me.SetupListTree(actionSet)

            Case "AS5300Sets"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("AS5300Phone.LIST")
                Me.SetupListTree(actionSet)

            Case "CiscoSets"
                actionSet = New ControlUtilities.Generic.UniqueActionSet("CiscoPhone.LIST")
                Me.SetupListTree(actionSet)

        End Select

        ' Runs on every path, including when no case matched, and binds the search control to
        ' whatever controller SetupListTree left in place.
        GridSearchControl1.InitControl(Me.SelectTreeController)

    End Sub

    ''' <summary>
    ''' Adds an edit entry to the row context menu, but only for a work order that already exists. A
    ''' new work order is not created until commit, so no entry is offered then. A new menu item and
    ''' Click handler are created each time the menu is built.
    ''' </summary>
    Private Sub SelectTreeController_AfterBuildContextMenu(ByVal sender As Object, ByVal e As UniqueGridTreeController.BuildContextMenuEventArgs) Handles SelectTreeController.AfterBuildContextMenu

        If frmParent.IsNewWorkOrder Then

            'no action is needed here. wo gets created upon commit

        Else

            Dim I As New System.Windows.Forms.MenuItem

            I.Text = "Open Component for Editing"

            ' The event args ride on the menu item's Tag, so EditComponent can later recover the
            ' row that was right-clicked.
            I.Tag = e
            AddHandler I.Click, AddressOf EditComponent

            e.ContextMenu.MenuItems.Add(I)

        End If

    End Sub

    ''' <summary>
    ''' Double-click handler that assigns the clicked row to the work order. It reads a display key
    ''' for some component types, builds the item, and stops if the conflict check is declined. It
    ''' then either queues the item on a new work order or saves it immediately.
    ''' </summary>
    Private Sub SelectRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles SelectTreeController.DoubleClickRow
        Try

            Dim componentKeyValue As String = ""

            ' Only these six component types supply a key value, each from its own view column.
            ' For example, Circuits reads Circuit_Name, while Subscribers matches no branch and
            ' leaves the key empty, so no ComponentName is sent with the assignment.
            If SelectedComponent = "SetDevices" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(Schema.View.ConfiguredSetsLocation.Fields.Primary_Number.ToString))
            ElseIf SelectedComponent = "Circuits" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(Circuit.Fields.Circuit_Name.ToString))
            ElseIf SelectedComponent = "CellPhones" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(CellPhoneMain.Fields.FriendlyName.ToString))
            ElseIf SelectedComponent = "AS5300Sets" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(Schema.View.AS5300MenuList.Fields.Set_Number.ToString))
            ElseIf SelectedComponent = "CiscoSets" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(Schema.View.CiscoMenuListPrimary.Fields.Directory_Number.ToString))
            ElseIf SelectedComponent = "StandardSetDevice" Then
                componentKeyValue = Convert.ToString(e.RowManager.Item(Schema.View.StandardSetPrimaryNumber.Fields.SearchNumber.ToString))
            End If

            Dim item As OrderComponentItem = Me.AssignRow_BuildComponent(sender, e, SelectedComponent, componentKeyValue)

            ' A False result means the user declined in the existing orders and troubles dialog,
            ' and nothing is assigned.
            If ComponentAssignmentOKAY(item) = True Then

                ' An unsaved work order only collects the item in the parent's pending list; a No
                ' answer to the prompt closes this search form.
                If frmParent.IsNewWorkOrder Then

                    frmParent.AddPendingComponent(item)

                    If Not DisplayMessage.Show("Component added.  Add another record?", "Add another record?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Me.Close()
                    End If

                Else
                    ' An existing work order is updated at once through OrderComponentManager, and
                    ' the activity log then receives the "Called <component> for edit." line.
                    Me.AssignRow_SaveComponent(item)

                    'Update the activity on the work order
                    Me.SelectRow_UpdateOrderActivity()

                End If

            End If

        Catch ex As Exception
            ' Any failure in lookup, conflict check or save is shown in the error form, and the
            ' search form stays open.
            DisplayMessage.ShowErrorForm(Me, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True straight away when no open or on-hold related orders or troubles exist for the
    ''' record. Otherwise it shows them and returns whatever the dialog decides.
    ''' </summary>
    Private Function ComponentAssignmentOKAY(ByVal item As OrderComponentItem) As Boolean
        Dim ds As DataSet = Me.ComponentAssignmentsExist(item)
        If Unique.Utilities.ADOMod.IsDatasetWithRows(ds) = True Then
            frmOtherTandO = New frmOtherOrdersAndTroubles
            Return frmOtherTandO.ShowExistingOrdersAndTroubles(ds)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Queries related orders and troubles for the item's record. The filter is (Current_Status =
    ''' "Open" OR Current_Status = "OnHold") AND RecordGUID = item.RecordGuid. The result comes back
    ''' in the model state's "DataSet" entry after the transfer.
    ''' </summary>
    Private Function ComponentAssignmentsExist(ByVal item As OrderComponentItem) As DataSet

        Dim RelatedTandO As New Schema.View.RelatedOrdersAndTroubles
        Dim m As New Utilities.ModelState("WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES")
        Dim sg As New Search.Group(SearchOperator.AND)
        Dim sg_or As New Search.Group(SearchOperator.OR)


        'Added order status to evaluate if a related o or t conflict exists for a certain component.  
        sg_or.AddItemToSearch(New Search.Item(RelatedTandO.Fn(Schema.View.RelatedOrdersAndTroubles.Fields.Current_Status), "=", "Open", DbType.String))
        sg_or.AddItemToSearch(New Search.Item(RelatedTandO.Fn(Schema.View.RelatedOrdersAndTroubles.Fields.Current_Status), "=", "OnHold", DbType.String))

        ' Nesting the OR group inside the AND group keeps the two status alternatives together, so
        ' the record filter applies to both of them.
        sg.AddGroupToSearch(sg_or)

        sg.AddItemToSearch(New Search.Item(RelatedTandO.Fn(Schema.View.RelatedOrdersAndTroubles.Fields.RecordGUID), "=", item.RecordGuid, DbType.Guid))

        m.HashTable.Add("SearchController_SearchGroup", sg)
        Try
            WinController.TransferControl(m)
        Catch ex As Exception
            ' Any transfer failure is wrapped with a message naming the related work order lookup.
            Throw New UniqueException("Related work order list failed.", ex)
        End Try
        ' Returned as stored; ComponentAssignmentOKAY checks it with IsDatasetWithRows rather than
        ' assuming rows exist.
        Return m.HashTable("DataSet")
    End Function

    ''' <summary>
    ''' Builds the assignment item from the clicked row. RecordGuid comes from the row's "GUID"
    ''' column, and ComponentString is the internal component name. KeyInfo is set only for a
    ''' non-empty key, and AltGuid is filled only for the Details device search. Otherwise AltGuid
    ''' keeps Guid.Empty, which OrderComponentManager treats as absent.
    ''' </summary>
    Private Function AssignRow_BuildComponent(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs, ByVal componentName As String, Optional ByVal KeyData As String = "") As OrderComponentItem
        Dim item As New OrderComponentItem
        'the componentType can be derived from the actionstring on the gridcontrol.

        item.RecordGuid = Utilities.GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))
        item.ComponentString = componentName

        If KeyData <> String.Empty Then
            item.KeyInfo = KeyData
        End If

        ' For a Details search the set's main GUID is read from the Set_Main_Guid column and sent
        ' as AltGUID alongside the location record.
        If componentName = "SetDevices" And m_SelectedSearchDevicesDetails Then
            Const VIEW_DirectoryListing_FIELD_ConfiguredSetDeviceGUID As Schema.DirectoryLineListings.Fields = Schema.DirectoryLineListings.Fields.Set_Main_Guid
            item.AltGuid = Utilities.GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow(VIEW_DirectoryListing_FIELD_ConfiguredSetDeviceGUID.ToString))
        End If

        Return item
    End Function

    ''' <summary>
    ''' Saves one assignment against the parent's current work order. A No answer closes the form;
    ''' Yes leaves it open for another pick.
    ''' </summary>
    Private Sub AssignRow_SaveComponent(ByVal item As OrderComponentItem)
        Dim m As New OrderComponentManager(Me.frmParent.WorkOrderGUID)
        m.AssignToOrder(item)

        If DisplayMessage.ShowMessage("You have added this component to the Order or Trouble.  Do you want to add another component?", MsgBoxStyle.YesNo, "Continue?") = MsgBoxResult.No Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Handler for the context-menu edit entry. It recovers the original menu event args from the
    ''' menu item's Tag, takes the clicked row's manager and routes to the edit path for
    ''' SelectedComponent. The edit helpers write their own log line, and this method then adds the
    ''' generic "Called &lt;component&gt; for edit." line after the dispatch.
    ''' </summary>
    Private Sub EditComponent(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ee As UniqueGridTreeController.BuildContextMenuEventArgs = CType(CType(sender, System.Windows.Forms.MenuItem).Tag, UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim rm As UniqueRowManager = ee.RowManagerForClickedRow
        Dim priorState = rm.RelatedDataRow.RowState

        Try

            ' Any value not listed, including Nothing after an unknown constructor key, matches no
            ' case and goes straight to the activity log.
            Select Case SelectedComponent

                Case "Subscribers"
                    Me.SelectRow_Subscriber(sender, rm, ee)

                Case "Hardware"
                    Me.SelectRow_Hardware(sender, rm, ee)

                Case "StandardSetDevice"
                    Me.SelectRow_StandardSetDevice(sender, rm, ee)

                Case "BulkImportProject"
                    Me.SelectRow_BulkImportProject(sender, rm, ee)

                Case "LandRadios"
                    Me.SelectRow_LandRadio(sender, rm, ee)

                Case "Circuits"
                    Me.SelectRow_Circuit(sender, rm, ee)

                Case "BillingAccounts"

                    Me.SelectRow_Account(sender, rm, ee)

                Case "SetDevices"

                    Me.SelectRow_SetDevice(sender, rm, ee)

                Case "CellPhones"

                    Me.SelectRow_CellPhone(sender, rm, ee)

                Case "AuthCodes"

                    Me.SelectRow_AuthCode(sender, rm, ee)

                Case "General"

                    Me.SelectRow_GeneralTask(sender, rm, ee)

                Case "AS5300Sets"

                    Me.SelectRow_AS5300Set(sender, rm, ee)

                Case "CiscoSets"

                    Me.SelectRow_CiscoSet(sender, rm, ee)

            End Select

            'update the activity on the work order
            Me.SelectRow_UpdateOrderActivity()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)

        End Try

    End Sub

    Private Sub SelectRow_AS5300Set(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
    End Sub

    Private Sub SelectRow_CiscoSet(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
    End Sub

    ''' <summary>
    ''' Edit-path pattern shared by the handlers below: read the row's GUID column, parse it through
    ''' ToString into a Guid, open the edit form, then have the parent reload its related records. A
    ''' value that does not parse raises inside the Try and is rethrown with a component-specific
    ''' message.
    ''' </summary>
    Private Sub SelectRow_AuthCode(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)

        Dim authCodeSchema As New Schema.AuthorizationCode

        Try
            Dim authCodeGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(authCodeSchema.Fn(Schema.AuthorizationCode.Fields.GUID)).ToString)
            Me.editAuthCode(authCodeGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select Authorization Code.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for general tasks, keyed on the GeneralTaskMain GUID column.
    ''' </summary>
    Private Sub SelectRow_GeneralTask(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim generalTaskSchema As New Schema.GeneralTaskMain

        Try
            Dim generalTaskGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(generalTaskSchema.Fn(Schema.GeneralTaskMain.Fields.GUID)).ToString)
            Me.editGeneralTask(generalTaskGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select General Task.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for cell phones, keyed on the CellPhoneMain GUID column.
    ''' </summary>
    Private Sub SelectRow_CellPhone(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim phoneSchema As New Schema.CellPhoneMain

        Try

            Dim cellPhoneGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(phoneSchema.Fn(Schema.CellPhoneMain.Fields.GUID)).ToString)
            Me.editCellPhone(cellPhoneGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()

        Catch ex As Exception
            Throw New ApplicationException("Failed to select Cell Phone.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for subscribers, keyed on the SubscriberMain GUID column.
    ''' </summary>
    Private Sub SelectRow_Subscriber(ByVal Sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim subSchema As New Schema.SubscriberMain

        Try
            Dim subGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(subSchema.Fn(Schema.SubscriberMain.Fields.GUID)).ToString)
            Me.editSubscriber(subGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select subscriber.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for hardware, keyed on the Hardware GUID column.
    ''' </summary>
    Private Sub SelectRow_Hardware(ByVal Sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim hardwareSchema As New Schema.Hardware

        Try
            Dim hwGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(hardwareSchema.Fn(Schema.Hardware.Fields.GUID)).ToString)
            Me.editHardware(hwGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select hardware.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for standard set devices, keyed on the StandardSetDevice GUID column.
    ''' </summary>
    Private Sub SelectRow_StandardSetDevice(ByVal Sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim standardSetDeviceSchema As New Schema.StandardSetDevice

        Try
            Dim standardSetDeviceGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(standardSetDeviceSchema.Fn(Schema.StandardSetDevice.Fields.GUID)).ToString)
            Me.editStandardSetDevice(standardSetDeviceGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select StandardSetDevice.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for bulk import projects, keyed on the BulkImportProject GUID column.
    ''' </summary>
    Private Sub SelectRow_BulkImportProject(ByVal Sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim bulkImportProjectSchema As New Schema.BulkImportProject

        Try
            Dim bulkImportProjectGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(bulkImportProjectSchema.Fn(Schema.BulkImportProject.Fields.GUID)).ToString)
            Me.editBulkImportProject(bulkImportProjectGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select Bulk Import Project.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for land radios, keyed on the LandRadio GUID column.
    ''' </summary>
    Private Sub SelectRow_LandRadio(ByVal Sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim landRadioSchema As New Schema.LandRadio

        Try
            Dim landRadioGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(landRadioSchema.Fn(Schema.LandRadio.Fields.GUID)).ToString)
            Me.editLandRadio(landRadioGUID, Me.frmParent.WorkOrderGUID)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select Land Radio.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the CircuitList view's Fn to resolve Circuit field names. It also reads the circuit
    ''' name so editCircuit can put it in the activity log line.
    ''' </summary>
    Private Sub SelectRow_Circuit(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)
        Dim circuitSchema As New Schema.View.CircuitList

        Try
            Dim circuitGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(circuitSchema.Fn(Schema.Circuit.Fields.GUID)).ToString)
            Dim circuitName As String = i.RowManagerForClickedRow.RelatedDataRow(circuitSchema.Fn(Schema.Circuit.Fields.Circuit_Name)).ToString
            Me.editCircuit(circuitGUID, Me.frmParent.WorkOrderGUID, Me.frmParent.WorkOrderNumber, circuitName)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select circuit.", ex)
        End Try
    End Sub

    Private Sub SelectRow_Account(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)

        Try
            Dim billAcctSchema As New Schema.View.BillingAccountList
            Dim accountGUID As New Guid(i.RowManagerForClickedRow.RelatedDataRow(billAcctSchema.Fn(Schema.View.BillingAccountList.Fields.GUID)).ToString)
            ' The account type is read with CInt and passed to the billing account form's
            ' constructor, so a null Account_Type fails here and is wrapped below.
            Dim accountType As Integer = CInt(i.RowManagerForClickedRow.RelatedDataRow(billAcctSchema.Fn(Schema.View.BillingAccountList.Fields.Account_Type)))
            Me.editAccount(accountGUID, Me.frmParent.WorkOrderGUID, accountType)
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select account.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, the GUID is converted with ObjectToGuid instead of string
    ''' parsing. An empty set number is passed, so EditSetDevice logs its generic text.
    ''' </summary>
    Private Sub SelectRow_SetDevice(ByVal sender As Object, ByVal e As UniqueRowManager, ByVal i As UniqueGridTreeController.BuildContextMenuEventArgs)

        Dim setMgt As New Schema.View.SetManagementList
        Try
            Dim setGUID As Guid = Utilities.GuidHelper.ObjectToGuid(i.RowManagerForClickedRow.RelatedDataRow(setMgt.Fn(Schema.View.SetManagementList.Fields.GUID)))
            Dim switchGUID As Guid = Utilities.GuidHelper.ObjectToGuid(i.RowManagerForClickedRow.RelatedDataRow(setMgt.Fn(Schema.View.SetManagementList.Fields.SwitchGUID)))
            Me.EditSetDevice(setGUID, Me.frmParent.WorkOrderGUID, "")
            Me.frmParent.GetRelatedRecords()
        Catch ex As Exception
            Throw New ApplicationException("Failed to select set device.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Logs "Called &lt;SelectedComponent&gt; for edit." For example, a SetDevices search writes
    ''' "Called SetDevices for edit." It runs after both direct assignment and context-menu edits.
    ''' </summary>
    Private Sub SelectRow_UpdateOrderActivity()

        Dim s As String = "Called " & SelectedComponent & " for edit."

        frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(s)

    End Sub

    ''' <summary>
    ''' Gives an edit form its work order GUID and number before ShowForm. It also records the GUID
    ''' in m_workOrderGUID, which a later delete callback from that form sends to the server.
    ''' </summary>
    Private Sub SetWorkOrderInfoBeforeEditComponent(ByVal frmEdit As FrmGenericEditMain, ByVal workOrderGUID As Guid)

        frmEdit.WorkOrderGUID = workOrderGUID
        frmEdit.WorkOrderNumber = frmParent.WorkOrderNumber
        m_workOrderGUID = workOrderGUID

    End Sub


    ''' <summary>
    ''' Edit-form pattern shared by the helpers below. Build the form with this form's
    ''' ExecuteDeleteRecord as its delete callback, attach work order info, and show it for the
    ''' record GUID. DoEvents then lets pending window messages be processed before the log entry is
    ''' written, and the form is returned to the caller.
    ''' </summary>
    Public Function editAuthCode(ByVal authCodeGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim AuthCodeFrm As New FrmAuthCodeMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(AuthCodeFrm, workOrderGUID)

        AuthCodeFrm.ShowForm(authCodeGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Auth Code for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return AuthCodeFrm

    End Function

    ''' <summary>
    ''' Same pattern for general tasks.
    ''' </summary>
    Public Function editGeneralTask(ByVal generalTaskGUID As Guid, ByVal workorderGUID As Guid) As System.Windows.Forms.Form

        Dim generalTaskFrm As New frmGeneralTaskMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(generalTaskFrm, workorderGUID)

        generalTaskFrm.ShowForm(generalTaskGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called General Task for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return generalTaskFrm

    End Function

    ''' <summary>
    ''' Same pattern for land radios.
    ''' </summary>
    Public Function editLandRadio(ByVal landRadioGUID As Guid, ByVal workorderGUID As Guid) As System.Windows.Forms.Form

        Dim landRadioFrm As New FrmLandRadioMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(landRadioFrm, workorderGUID)

        landRadioFrm.ShowForm(landRadioGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Land Radio for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return landRadioFrm

    End Function
    ''' <summary>
    ''' Same pattern for Cisco sets.
    ''' </summary>
    Public Function editCiscoSet(ByVal CiscoSetGUID As Guid, ByVal workorderGUID As Guid) As System.Windows.Forms.Form

        Dim CiscoFrm As New FrmCiscoPhoneMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(CiscoFrm, workorderGUID)

        CiscoFrm.ShowForm(CiscoSetGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Cicso Set for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return CiscoFrm

    End Function
    ''' <summary>
    ''' Same pattern for AS5300 sets.
    ''' </summary>
    Public Function editAS5300Set(ByVal AS5300SetGUID As Guid, ByVal workorderGUID As Guid) As System.Windows.Forms.Form

        Dim AS5300Frm As New FrmAS5300Main(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(AS5300Frm, workorderGUID)

        AS5300Frm.ShowForm(AS5300SetGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called AS5300 Set for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return AS5300Frm

    End Function
    ''' <summary>
    ''' Same pattern for cell phones.
    ''' </summary>
    Public Function editCellPhone(ByVal cellPhoneGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim cellPhoneFrm As New FrmCellPhoneMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(cellPhoneFrm, workOrderGUID)

        cellPhoneFrm.ShowForm(cellPhoneGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Cell Phone for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return cellPhoneFrm

    End Function

    ''' <summary>
    ''' Same pattern for subscribers.
    ''' </summary>
    Public Function editSubscriber(ByVal subGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim frmSub As New FrmSubscriberMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))

        Me.SetWorkOrderInfoBeforeEditComponent(frmSub, workOrderGUID)

        frmSub.ShowForm(subGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Subscriber for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return frmSub

    End Function

    ''' <summary>
    ''' Same pattern for hardware; the subGUID argument is the hardware record's GUID.
    ''' </summary>
    Public Function editHardware(ByVal subGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim frmHardware As New FrmHardwareMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))

        Me.SetWorkOrderInfoBeforeEditComponent(frmHardware, workOrderGUID)

        frmHardware.ShowForm(subGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Hardware for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return frmHardware

    End Function

    ''' <summary>
    ''' Same pattern for standard set devices.
    ''' </summary>
    Public Function editStandardSetDevice(ByVal subGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim frmStandardSetDevice As New FrmStandardSetMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(frmStandardSetDevice, workOrderGUID)

        frmStandardSetDevice.ShowForm(subGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called StandardSetDevice for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return frmStandardSetDevice

    End Function

    ''' <summary>
    ''' Same pattern for bulk import projects.
    ''' </summary>
    Public Function editBulkImportProject(ByVal subGUID As Guid, ByVal workOrderGUID As Guid) As System.Windows.Forms.Form

        Dim frmBulkImportProject As New FrmBulkImportProjectMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(frmBulkImportProject, workOrderGUID)

        frmBulkImportProject.ShowForm(subGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called BulkImportProject for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return frmBulkImportProject

    End Function

    ''' <summary>
    ''' Same pattern for circuits, except the log line names the circuit. For example, CircuitName
    ''' "C-100" logs "Called Circuit: C-100 for edit."
    ''' </summary>
    Public Function editCircuit(ByVal circuitGUID As Guid, ByVal workOrderGUID As Guid, ByVal WorkOrderNumber As String, ByVal CircuitName As String) As System.Windows.Forms.Form

        Dim CircuitFrm As New Frm_SettingsCircuitMain(Nothing, Nothing, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(CircuitFrm, workOrderGUID)

        CircuitFrm.ShowForm(circuitGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called Circuit: " & CircuitName & " for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return CircuitFrm
    End Function

    ''' <summary>
    ''' Same pattern for billing accounts, with the account type passed as the form's second
    ''' constructor argument.
    ''' </summary>
    Public Function editAccount(ByVal accountGUID As Guid, ByVal workOrderGUID As Guid, ByVal acctType As Integer) As System.Windows.Forms.Form

        Dim accountFrm As New FrmBillingAccountMain(Nothing, acctType, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf Me.ExecuteDeleteRecord))
        Me.SetWorkOrderInfoBeforeEditComponent(accountFrm, workOrderGUID)

        accountFrm.ShowForm(accountGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called BillingAccount for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return accountFrm

    End Function

    ''' <summary>
    ''' Opens a configured set in the set management form. It first loads the set's row to learn its
    ''' configuration type, switch type and switch GUID, then builds the form with the matching
    ''' action set. It returns Nothing without opening anything if the set is not found.
    ''' </summary>
    Public Function EditSetDevice(ByVal setDeviceGUID As Guid, ByVal workOrderGUID As Guid, ByVal setNumber As String) As FrmGenericEditMain

        Dim m As New ModelState("SetManagement.SELECT.WorkOrder")
        m.HashTable.Add("GUID", setDeviceGUID)

        Try
            WinController.TransferControl(m)
        Catch ex As Exception
            Throw New UniqueException("Failed to load Set: ", ex)
        End Try

        ' The select action returns its result in the "DataSet" entry, and only the first table is
        ' read.
        Dim ds As DataSet = m.HashTable("DataSet")

        Dim dt As DataTable = ds.Tables(0)

        ' With no row there is no way to derive the configuration, so the user is told and Nothing
        ' is returned. SelectRow_SetDevice ignores the return value and still refreshes the
        ' parent.
        If dt.Rows.Count = 0 Then
            'not found
            DisplayMessage.ShowMessage(Me, "Unable to locate this configured set", "Error", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return Nothing
        End If

        ' Configuration type from the row's flags. IsMultiLineHunt with IsOnRoad gives
        ' MultiLineHuntPrimary, and IsMultiLineHunt alone gives MultiLineHuntMember. IsOnRoad
        ' without the hunt flag is also treated as MultiLineHuntPrimary. Otherwise IsOnAuxillary
        ' gives SpeedDialGroup, and a row with all three False is a ConfiguredSet.
        Dim configType As SetManagementDerived.ConfigurationType

        If CBool(dt.Rows(0)(Schema.View.SetManagementList.Fields.IsMultiLineHunt.ToString)) = True Then
            If CBool(dt.Rows(0)(Schema.View.SetManagementList.Fields.IsOnRoad.ToString)) = True Then
                configType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
            Else
                configType = SetManagementDerived.ConfigurationType.MultiLineHuntMember
            End If
        ElseIf CBool(dt.Rows(0)(Schema.View.SetManagementList.Fields.IsOnRoad.ToString)) = True Then
            configType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
        ElseIf CBool(dt.Rows(0)(Schema.View.SetManagementList.Fields.IsOnAuxillary.ToString)) = True Then
            configType = SetManagementDerived.ConfigurationType.SpeedDialGroup
        Else
            configType = SetManagementDerived.ConfigurationType.ConfiguredSet
        End If

        ' The stored switch type is read as a Byte and widened into the SwitchType enum.
        Dim setSwitchType As Unique.DTO.Table.Switch.SwitchType = CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.SwitchTYpe.ToString), Byte)

        Dim switchGUID As Guid
        ' A null switch column becomes Guid.Empty, so the form always receives a Guid value.
        If dt.Rows(0)(Schema.View.SetManagementList.Fields.SwitchGUID.ToString) Is DBNull.Value Then
            switchGUID = Guid.Empty
        Else
            switchGUID = CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.SwitchGUID.ToString), Guid)
        End If

        Dim frmSetDevices As FrmSetManagementNew = Nothing

        ' Both hunt-group types share the multiline hunt action set and keep their own
        ' configuration type; the fallback case passes ConfiguredSet explicitly.
        Select Case configType
            Case SetManagementDerived.ConfigurationType.MultiLineHuntPrimary, SetManagementDerived.ConfigurationType.MultiLineHuntMember
                frmSetDevices = New FrmSetManagementNew(Nothing, New ActionSetBase(New Unique.CAIRS.Common.Actions.MultilineHuntGroupManagment), switchGUID, setSwitchType, configType)
            Case SetManagementDerived.ConfigurationType.SpeedDialGroup
                frmSetDevices = New FrmSetManagementNew(Nothing, New ActionSetBase(New Unique.CAIRS.Common.Actions.SpeedDialGroupManagement), switchGUID, setSwitchType, configType)
            Case Else
                frmSetDevices = New FrmSetManagementNew(Nothing, New ActionSetBase(New Unique.CAIRS.Common.Actions.ConfiguredSetDevice), switchGUID, setSwitchType, SetManagementDerived.ConfigurationType.ConfiguredSet)

        End Select

        ' These fields are set directly rather than through SetWorkOrderInfoBeforeEditComponent,
        ' because this form also needs WorkOrderInfo and the attached flag. That is why
        ' m_workOrderGUID is recorded by hand here.
        frmSetDevices.WorkOrderGUID = workOrderGUID
        m_workOrderGUID = workOrderGUID
        frmSetDevices.WorkOrderNumber = Me.frmParent.WorkOrderNumber
        frmSetDevices.WorkOrderInfo = Me.frmParent.WorkOrderInfo
        frmSetDevices.WorkOrderAttached = True
        frmSetDevices.ShowForm(setDeviceGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim s As String = ""
        ' Len of Nothing is 0, so a missing number also gets the generic text. For example, "1234"
        ' logs "Called Set for number 1234 for edit."
        If Len(setNumber) > 0 Then
            s = "Called Set for number " & setNumber & " for edit."
        Else
            s = "Called Set for edit."


        End If
        ' Logging is skipped when the GUID is Guid.Empty; m_workOrderGUID was just copied from
        ' workOrderGUID, so this effectively tests the argument.
        If Me.m_workOrderGUID <> Guid.Empty Then
            Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(s)
        End If

        Return frmSetDevices

    End Function
    ''' <summary>
    ''' Opens a multiline hunt group directly. Unlike EditSetDevice, it looks up the switch type
    ''' with a separate GetSwitchType call instead of reading it from a loaded set row.
    ''' </summary>
    Friend Function editMultiLineHuntDevice(ByVal multiLineHuntGUID As Guid, ByVal workOrderGUID As Guid, ByVal configType As Schema.SetManagementDerived.ConfigurationType, ByVal switchGuid As Guid) As Windows.Forms.Form

        Dim frmMultilineHunt As New FrmSetManagementNew(Nothing, New ActionSetBase(New Unique.CAIRS.Common.Actions.MultilineHuntGroupManagment), switchGuid, GetSwitchType(switchGuid), configType)
        Me.SetWorkOrderInfoBeforeEditComponent(frmMultilineHunt, workOrderGUID)

        frmMultilineHunt.ShowForm(multiLineHuntGUID)
        System.Windows.Forms.Application.DoEvents()

        Dim logStr As String = "Called SetManagement for edit."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        Return frmMultilineHunt

    End Function

    ''' <summary>
    ''' Delete callback handed to the generic edit forms. It optionally confirms, maps
    ''' SelectedComponent to a delete action, and logs the request. It then sends the record GUID
    ''' with the work order context and returns the controller's result. A No answer returns False
    ''' before anything is logged or sent.
    ''' </summary>
    Public Function ExecuteDeleteRecord(ByVal recordGuid As System.Guid, ByVal ownerForm As System.Windows.Forms.Form, Optional ByVal showWarning As Boolean = True) As Boolean

        Dim m As ModelState


        ' Callers passing showWarning False skip the prompt and go straight to the delete.
        If showWarning Then
            If DisplayMessage.Show("Are you sure you want to delete the selected " & SelectedComponent & "?", "Delete " & SelectedComponent, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        ' Only the ten components listed have a delete action key. Any other value, LandRadios
        ' among them, reaches Case Else and throws before logging.
        Select Case SelectedComponent

            Case "Subscribers"

                m = New ModelState("Subscribers.DELETE")

            Case "Hardware"

                m = New ModelState("Hardware.DELETE")


            Case "StandardSetDevice"

                m = New ModelState("StandardSetDevice.DELETE")

            Case "BulkImportProject"

                m = New ModelState("BulkImportProject.DELETE")

            Case "BillingAccounts"

                m = New ModelState("BillingAccount.DELETE")

            Case "Circuits"

                m = New ModelState("Circuit.DELETE")

            Case "SetDevices"

                m = New ModelState("SetManagement.DELETE")


            Case "CellPhones"

                m = New ModelState("CellPhone.DELETE")

            Case "AuthCodes"

                m = New ModelState("AuthorizationCodes.DELETE")

            Case "General"

                m = New ModelState("GeneralTask.DELETE")

            Case Else
                Throw New ApplicationException("Missing delete action for component type, " & SelectedComponent.ToString)

        End Select

        ' The log entry is written before the transfer, so it is recorded even if the delete
        ' itself fails.
        Dim logStr As String = "Called " & Me.SelectedComponent & " for delete."
        Me.frmParent.DetailForm.WorkOrderClass.LogWorkOrderActivity(logStr)

        ' m_workOrderGUID is the GUID captured when the edit form was opened, not a fresh read
        ' from the parent.
        m.HashTable.Add("WorkOrderGUID", m_workOrderGUID)
        m.HashTable.Add("WorkOrderNumber", frmParent.WorkOrderNumber)
        m.HashTable.Add("WorkOrder_Info", frmParent.WorkOrderInfo)
        m.HashTable.Add("GUID", recordGuid)

        ' The owner form and the True flag are passed to the controller together with the model
        ' state, and its Boolean result is what the edit form receives.
        Return WinController.TransferControl(m, Me, True)
    End Function
    ''' <summary>
    ''' Asks the switch list action for the switch's type and converts the returned "SwitchType"
    ''' entry through CByte into the enum. Transfer failures are not wrapped here.
    ''' </summary>
    Private Overloads Function GetSwitchType(ByVal switchGuid As Guid) As Unique.DTO.Table.Switch.SwitchType
        Dim m As New ModelState("Switch.LIST.GetMySwitchType")
        m.HashTable.Add("GUID", switchGuid)
        WinController.TransferControl(m)
        Return CByte(m.HashTable("SwitchType"))

    End Function

#Region "OrderComponentManager Class"
    ''' <summary>
    ''' Assigns components to a single work order, fixed at construction, either one at a time or as
    ''' a batch. It can also build an in-memory related-records table from queued items.
    ''' </summary>
    Friend Class OrderComponentManager
        Private m_orderGuid As Guid

        Public Sub New(ByVal orderGuid As Guid)
            Me.m_orderGuid = orderGuid
        End Sub

        ''' <summary>
        ''' Sends one assignment and wraps any failure with a work order assignment message.
        ''' </summary>
        Public Sub AssignToOrder(ByVal item As OrderComponentItem)
            Dim m As ModelState = Me.AssignToOrder_BuildModelState(item)
            Try
                WinController.TransferControl(m)
            Catch ex As Exception
                Throw New UniqueException("Assignment to work order failed.", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Builds the insert model state for one item. Component GUID, component name and order
        ''' GUID are always sent, while AltGUID and ComponentName are added only when set. For
        ''' example, a Circuits item with KeyInfo "C-100" and an empty AltGuid sends four entries. A
        ''' Nothing KeyInfo compares equal to String.Empty in VB, so it is omitted too.
        ''' </summary>
        Private Function AssignToOrder_BuildModelState(ByVal item As OrderComponentItem) As ModelState
            Dim m_include As New ModelState("WorkOrder.INSERT.ASSIGNCOMPONENT")
            m_include.HashTable.Add("ComponentRecordGUID", item.RecordGuid)
            m_include.HashTable.Add("Component", item.ComponentString)
            m_include.HashTable.Add("WorkOrderGUID", m_orderGuid)
            If item.AltGuid <> Guid.Empty Then
                m_include.HashTable.Add("AltGUID", item.AltGuid)
            End If
            If item.KeyInfo <> String.Empty Then
                m_include.HashTable.Add("ComponentName", item.KeyInfo)
            End If
            Return m_include
        End Function

        ''' <summary>
        ''' Batch form. Each item becomes a child model state under one multiple-actions request
        ''' with ThrowErrorForAllActions set. The dictionary keys are not used, and an empty
        ''' dictionary sends an empty list. Failures propagate unwrapped.
        ''' </summary>
        Public Sub AssignToOrder(ByVal lstItems As Dictionary(Of Guid, OrderComponentItem))
            Dim m As New ModelState("Maintenance.PerformMultipleActions")
            m.HashTable("ThrowErrorForAllActions") = True
            For Each it As KeyValuePair(Of Guid, OrderComponentItem) In lstItems
                m.ModelList.Add(Me.AssignToOrder_BuildModelState(it.Value))
            Next
            WinController.TransferControl(m)
        End Sub

        ''' <summary>
        ''' Builds a table shaped like WorkOrderCompLastActionView for queued items so they can be
        ''' shown before being saved. Nothing input returns the empty table.
        ''' </summary>
        Friend Function BuildRelatedRecordsTable(ByVal lstComponents As Dictionary(Of Guid, OrderComponentItem)) As DataTable
            Dim s As New Schema.View.WorkOrderCompLastActionView
            Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(s, False)

            If lstComponents Is Nothing Then
                Return dt
            End If

            For Each item As KeyValuePair(Of Guid, OrderComponentItem) In lstComponents
                Dim rowItem As OrderComponentItem = item.Value
                Dim drFromList As DataRow = dt.NewRow
                ' The action key and its caption both derive from ComponentString. For example,
                ' "Circuits" gives the key "Circuits.SELECT", with the caption taken from
                ' ActionItem.DeriveActionCaption.
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.Action_Key)) = rowItem.ActionKey
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.Action_Name)) = ActionItem.DeriveActionCaption(rowItem.ActionKey)
                ' Each row is stamped with today's date and a fresh row GUID. Its ActivityGUID is
                ' Guid.Empty, since no activity record exists for it yet.
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.Activity_Date)) = DateTime.Now.Date
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.AltGUID)) = Utilities.GuidHelper.GuidToDbObject(rowItem.AltGuid)
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.ComponentType)) = rowItem.ComponentType
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.GUID)) = Guid.NewGuid
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.ActivityGUID)) = Guid.Empty
                drFromList(s.Fn(Schema.View.WorkOrderCompLastActionView.Fields.RecordGUID)) = rowItem.RecordGuid
                dt.Rows.Add(drFromList)
            Next
            Return dt

        End Function

    End Class

#End Region


#Region "OrderComponentItem"
    ''' <summary>
    ''' Plain holder for one component being assigned. Unset GUID fields default to Guid.Empty,
    ''' which the manager treats as absent.
    ''' </summary>
    Friend Class OrderComponentItem

        Public ComponentString As String
        Public RecordGuid As Guid
        Public AltGuid As Guid
        Public KeyInfo As String

        ''' <summary>
        ''' Derived action key; for example, ComponentString "SetDevices" gives "SetDevices.SELECT".
        ''' </summary>
        Public ReadOnly Property ActionKey As String
            Get
                Return Me.ComponentString & ".SELECT"
            End Get
        End Property

        ''' <summary>
        ''' Converts ComponentString to the work order component enum through the schema helper, so
        ''' it must hold a name that helper recognises.
        ''' </summary>
        Public ReadOnly Property ComponentType As WorkOrders.woDataComponents.componentType
            Get
                Return Schema.WorkOrderRelatedRecords.ComponentStringToEnum(ComponentString, True)
            End Get
        End Property
    End Class
#End Region

End Class
