' Provides the main edit window for a standard set device, with a ribbon of device-specific
' commands. The constructor hands the generic base form a StandardSetDevice action and the ribbon
' that GetSettings builds. Ribbon clicks arrive in ManageCustomActions, which routes them by tool
' key. Most template, directory, subscriber, sync and GPS commands go to the detail form that
' CreateDetailsForm creates and keeps in m_frmSetDetail, so those routes rely on that method
' having run. A save runs the detail form's after-save step before the base one, the related
' orders window is cached per record GUID, and new work orders or trouble tickets are seeded with
' data fetched through WinController.
Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Public Class FrmStandardSetMain
    Inherits FrmGenericEditMain

#Region "Constructor"
    ''' <summary>
    ''' GetSettings has to be Shared because it is evaluated in the MyBase.New argument list, before
    ''' this instance exists.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.StandardSetDevice, GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "List Preparation"

    ''' <summary>
    ''' Tool keys shared by GetSettings, where tools are registered, and ManageCustomActions, where
    ''' clicks are matched, so changing a value here changes both sides at once. Many of them also
    ''' serve as visible captions, since GetSettings passes the same constant as key and text.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const SetTemplateCreate As String = "Create Template"
        Public Const SetTemplateUpdate As String = "Update Template"
        Public Const SetTemplateDelete As String = "Delete Template"
        Public Const AddGPSLocation As String = "Add GPS Location"
        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"
        Public Const ButtonActionGroup As String = "Button Actions"
        Public Const ButtonActionDirectoryMain As String = "Directory"
        Public Const ButtonActionDirectoryAdd As String = "Add Number"
        Public Const ButtonActionDirectoryChange As String = "Change Number"
        Public Const ButtonActionDirectoryDelete As String = "Remove Number"
        Public Const ButtonActionSubscriberMain As String = "Subscriber"
        Public Const ButtonActionSubscriberAddExisting As String = "Add Existing Subscriber"
        Public Const ButtonActionSubscriberAddExistingNoSwitch As String = "Add Existing Subscriber No Switch"
        Public Const ButtonActionSubscriberAddNew As String = "Add New Subscriber"
        Public Const ButtonActionSubscriberAddNewNoSwitch As String = "Add New Subscriber No Switch"
        Public Const ButtonActionSubscriberDelete As String = "Remove Subscriber"
    End Class

    ''' <summary>
    ''' Builds the ribbon in a fixed order: Show, reports, button actions, sync, set template,
    ''' location and attachments. Each tool belongs to the group opened by the nearest
    ''' BeginNewGroup, so every BeginNewGroup must be closed by FinishNewGroup before the next group
    ''' starts.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Standard Set Device", displayOption)

        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected")

        ' A segmented state button splits the tool into two parts. Clicking the main part raises
        ' RelatedTandO, which opens the related list, while its dropdown items raise the work
        ' order and trouble ticket keys.
        Dim toolRelatedTandO As Infragistics.Win.UltraWinToolbars.PopupMenuTool = toolHelper.AddPopupMenuTool(CustomKeys.RelatedTandO, "Orders and Troubles", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        toolHelper.AddToolToPopupMenu(toolRelatedTandO, CustomKeys.OpenNewWorkOrder, "Open New Work Order")
        toolHelper.AddToolToPopupMenu(toolRelatedTandO, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket")

        AddHistoryStateButtonTool(toolHelper)
        toolHelper.FinishNewGroup("Show", "Show")
        AddMenuReportGroup(toolHelper)

        toolHelper.BeginNewGroup()
        toolHelper.AddButtonTool(CustomKeys.ButtonActionDirectoryAdd, CustomKeys.ButtonActionDirectoryAdd, My.Resources.Images.Set_Device_add_32)
        toolHelper.AddButtonTool(CustomKeys.ButtonActionDirectoryChange, CustomKeys.ButtonActionDirectoryChange, My.Resources.Images.Set_Device_32)
        toolHelper.AddButtonTool(CustomKeys.ButtonActionDirectoryDelete, CustomKeys.ButtonActionDirectoryDelete, My.Resources.Images.Set_Device_delete_32)
        ' The two subscriber popups are segmented. The main part raises the plain key, which
        ' ManageCustomActions passes on as True, and their sub-items, added below after the group
        ' is finished, raise the NoSwitch keys, which are passed as False.
        Dim toolButtonActionSubscriberAddExisting As Infragistics.Win.UltraWinToolbars.PopupMenuTool = toolHelper.AddPopupMenuTool(CustomKeys.ButtonActionSubscriberAddExisting, CustomKeys.ButtonActionSubscriberAddExisting, My.Resources.Images.Subscriber_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Segmented)
        Dim toolButtonActionSubscriberAddNew As Infragistics.Win.UltraWinToolbars.PopupMenuTool = toolHelper.AddPopupMenuTool(CustomKeys.ButtonActionSubscriberAddNew, CustomKeys.ButtonActionSubscriberAddNew, My.Resources.Images.Subscriber_Add_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Segmented)
        toolHelper.AddButtonTool(CustomKeys.ButtonActionSubscriberDelete, CustomKeys.ButtonActionSubscriberDelete, My.Resources.Images.Subscriber_Delete_32)
        toolHelper.FinishNewGroup(CustomKeys.ButtonActionGroup, CustomKeys.ButtonActionGroup)

        '// Sub-menu items
        toolHelper.AddToolToPopupMenu(toolButtonActionSubscriberAddExisting, CustomKeys.ButtonActionSubscriberAddExistingNoSwitch, "Add as supplemental listing")
        ' Both sub-items show the same caption but carry different keys, so only the key tells
        ' them apart in ManageCustomActions.
        toolHelper.AddToolToPopupMenu(toolButtonActionSubscriberAddNew, CustomKeys.ButtonActionSubscriberAddNewNoSwitch, "Add as supplemental listing")

        ' ManageCustomActions matches the sync tools by literal keys ("Sync", "Cancel Sync", and
        ' so on), so those literals must agree with the keys this helper registers.
        StandardSyncHelper.AddSyncActionsToRibbon(toolHelper, True)

        toolHelper.BeginNewGroup()
        toolHelper.AddButtonTool(CustomKeys.SetTemplateCreate, CustomKeys.SetTemplateCreate, My.Resources.Images.Set_Template_Add_32)
        toolHelper.AddButtonTool(CustomKeys.SetTemplateUpdate, CustomKeys.SetTemplateUpdate, My.Resources.Images.Set_Template_32)
        toolHelper.AddButtonTool(CustomKeys.SetTemplateDelete, CustomKeys.SetTemplateDelete, My.Resources.Images.Set_Template_Delete_32)
        toolHelper.FinishNewGroup("Set Template", "Set Template")

        toolHelper.BeginNewGroup()
        toolHelper.AddButtonTool(CustomKeys.AddGPSLocation, CustomKeys.AddGPSLocation, My.Resources.Images.Building_search_32)
        toolHelper.FinishNewGroup("GPSLocation", "Location")

        AddFileAttachmentsGroup(toolHelper, New Unique.CAIRS.Common.Actions.StandardSetDevice)

        Return toolHelper
    End Function

    ''' <summary>
    ''' Routes a ribbon click by tool key. Any key not listed here falls through to the base
    ''' handler, so tools added by the base helpers (history, reports, attachments) still reach
    ''' their handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim Key As String = e.Tool.Key
        Select Case Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)

            Case CustomKeys.SetTemplateCreate
                m_frmSetDetail.SetTemplateCreate()

            Case CustomKeys.SetTemplateUpdate
                m_frmSetDetail.SetTemplateUpdate()

            Case CustomKeys.SetTemplateDelete
                m_frmSetDetail.SetTemplateDelete()

            Case "Sync"
                m_frmSetDetail.SyncNow(True)

            Case "Cancel Sync"
                m_frmSetDetail.SyncCancel()

            Case "Schedule Delete"
                m_frmSetDetail.SyncScheduleDelete()

            Case "Cancel Pending Delete"
                m_frmSetDetail.SyncCancelPendingDelete()

            Case CustomKeys.AddGPSLocation
                AddGPSLocation()

            Case CustomKeys.RelatedTandO
                ShowRelatedTandO()

            ' The Boolean selects the kind of form: True opens a trouble ticket and False opens a
            ' work order.
            Case CustomKeys.OpenNewTroubleOrder
                OpenNewWorkOrder(True)

            Case CustomKeys.OpenNewWorkOrder
                OpenNewWorkOrder(False)

            Case CustomKeys.ButtonActionDirectoryAdd
                m_frmSetDetail.ButtonActionDirectoryAdd()

            Case CustomKeys.ButtonActionDirectoryChange
                m_frmSetDetail.ButtonActionDirectoryChange()

            Case CustomKeys.ButtonActionDirectoryDelete
                m_frmSetDetail.ButtonActionDirectoryDelete()

            ' The main subscriber buttons pass True. The supplemental-listing sub-items below pass
            ' False for the same action.
            Case CustomKeys.ButtonActionSubscriberAddExisting
                m_frmSetDetail.ButtonActionSubscriberAddExisting(True)

            Case CustomKeys.ButtonActionSubscriberAddExistingNoSwitch
                m_frmSetDetail.ButtonActionSubscriberAddExisting(False)

            Case CustomKeys.ButtonActionSubscriberAddNew
                m_frmSetDetail.ButtonActionSubscriberAddNew(True)

            Case CustomKeys.ButtonActionSubscriberAddNewNoSwitch
                m_frmSetDetail.ButtonActionSubscriberAddNew(False)

            Case CustomKeys.ButtonActionSubscriberDelete
                m_frmSetDetail.ButtonActionSubscriberDelete()

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub AddGPSLocation()
        m_frmSetDetail.AddGPSLocation()
    End Sub
#End Region

#Region "Class Support"

    ''' <summary>
    ''' The cached related-orders window, together with the GUID of the record it was loaded for.
    ''' ShowRelatedTandO compares that GUID with the current record to decide whether the window can
    ''' be reused.
    ''' </summary>
    Private WithEvents m_ListRelatedOrders As frmListRelatedOrdersAndTroubles
    Private m_ListRelatedOrdersGuid As Object
    ''' <summary>
    ''' A typed reference to the detail form, so the device-specific commands can be called without
    ''' casting.
    ''' </summary>
    Private m_frmSetDetail As FrmStandardSetDetail

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        m_frmSetDetail = New FrmStandardSetDetail
        Return m_frmSetDetail

    End Function

    ''' <summary>
    ''' The detail form's step runs first. If it returns False, the base step is skipped and the
    ''' save reports failure. The ByRef flag passes through both steps, so any change the detail
    ''' form makes to it is seen by the base.
    ''' </summary>
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        'Need to refresh subscriber associatons and then call the base class 
        If Not m_frmSetDetail.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave) Then
            Return False
        End If
        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function

#End Region

#Region "Open Windows"
    ''' <summary>
    ''' The related list is created once per record and cached. Later clicks on the same record show
    ''' the same instance without calling LoadData again.
    ''' </summary>
    Private Sub ShowRelatedTandO()

        ' Object.Equals treats two Nothing GUIDs as equal. For example, with the window open for
        ' record A and the user now on record B, the GUIDs differ, so the old window is disposed
        ' and a new one is built for B.
        If m_ListRelatedOrders IsNot Nothing AndAlso Not Object.Equals(m_ListRelatedOrdersGuid, m_frmDetails.GuidFieldValue) Then
            m_ListRelatedOrders.Dispose()
            m_ListRelatedOrders = Nothing
        End If

        If m_ListRelatedOrders Is Nothing Then
            m_ListRelatedOrdersGuid = m_frmDetails.GuidFieldValue
            m_ListRelatedOrders = New frmListRelatedOrdersAndTroubles(m_frmDetails.GuidFieldValue)
            ' Makes the list an MDI child of this form, so it opens inside this window.
            m_ListRelatedOrders.MdiParent = Me

            ' If loading fails, the window is disposed and the field cleared, so the next click
            ' builds and loads it again. The stale GUID left behind does no harm, because a
            ' Nothing window always triggers a rebuild.
            If Not m_ListRelatedOrders.LoadData(m_frmDetails.GuidFieldValue) Then
                m_ListRelatedOrders.Dispose()
                m_ListRelatedOrders = Nothing
                Exit Sub
            End If
        End If

        ShowSubForm(m_ListRelatedOrders)

    End Sub

    ''' <summary>
    ''' Sends the current record GUID to the "ListForNewWorkOrder" controller action and reads the
    ''' resulting DataSet back from the same hashtable. This assumes the controller stored a DataSet
    ''' with at least one table under "DataSet". An empty first table leads to the blank-form
    ''' prompt, and any rows seed the new order as a Standard_Set_Device component.
    ''' </summary>
    Private Sub OpenNewWorkOrder(isTrouble As Boolean)
        Dim modelState As New ModelState("StandardSetDevice.LIST.ListForNewWorkOrder")
        modelState.HashTable("GUID") = MyBase.m_detailRecordGUID

        WinController.TransferControl(modelState)
        Dim ds As DataSet = DirectCast(modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)

        Dim Params As FrmParent_WorkOrderMain.BuildWoFromOutside
        Dim m_child As FrmParent_WorkOrderMain

        If dt.Rows.Count < 1 Then
            Dim title As String
            ' The same title feeds both the prompt text and the dialog caption.
            If isTrouble Then
                title = "Trouble Ticket"
            Else
                title = "Work Order"
            End If


            If MessageBox.Show($"Data from this record is unable to be tranferred to a {title}. Would you still like to open a blank {title}?", $"{title}", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Nothing parameters open the work order form with no seeded data. Answering No
                ' leaves without opening anything.
                Params = Nothing
            Else
                Exit Sub
            End If
        Else
            Params = New FrmParent_WorkOrderMain.BuildWoFromOutside(dt, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Standard_Set_Device)
            Params.recGuid = m_detailRecordGUID
        End If

        m_child = New FrmParent_WorkOrderMain(Nothing, isTrouble, Params)
        ' Guid.Empty is passed rather than an existing order id.
        m_child.ShowForm(Guid.Empty)
    End Sub

#End Region


End Class
