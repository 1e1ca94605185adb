' Provides the edit window for an account-assigned configured item and adds a ribbon button that
' opens the record the assignment points to. The constructor passes the optional account type to
' the toolbar settings, as a Long or -1 when absent, and keeps it for the details form it creates.
' Clicking the button reads the item type from the current details record. Call numbers go
' straight to a pick list. Every other type starts an asynchronous lookup whose completion handler
' reads the returned GUID and opens the editor form that matches the item type. The item type
' travels in the command's model state, so the handler picks a form without reading the details
' form again.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Microsoft.SqlServer.MessageBox
Imports CAIRS.UIHelper
Imports Unique.CoreBase.Root
Imports Unique.CAIRS.Common.Utilities
Imports BilledAssignmentTable = Unique.DTO.Table.BilledAssignment
Imports BillingAccount = Unique.CAIRS.Common.Schema.BillingAccount
Imports BilledAssignment = Unique.CAIRS.Common.Schema.BilledAssignment

Public Class FrmConfiguredItemAccountEquipmentMain
    Inherits FrmGenericEditMain
    ''' <summary>
    ''' GetSettings is Shared because it is evaluated in the MyBase.New argument list, before any
    ''' instance field exists; m_accountType is stored only after the base constructor returns.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal accountType As BillingAccount.Account_Type?)
        MyBase.New(p_callBack, New ConfiguredItemByAccount(), GetSettings(accountType), Nothing)
        InitializeComponent()
        m_accountType = accountType
    End Sub
    ''' <summary>
    ''' Builds the toolbar settings; a missing account type becomes -1, so Nothing gives -1 and a
    ''' type with value 1 gives 1L. Save-and-New and Delete are hidden while Save-and-Close stays
    ''' visible.
    ''' </summary>
    Private Shared Function GetSettings(ByVal accountType As BillingAccount.Account_Type?) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Assigned Accounts and Equipment", If(accountType.HasValue, CType(accountType.Value, Long), -1))
        settings.HideDefaultSaveAndNewAction = True
        settings.HideDefaultDeleteAction = True
        settings.HideDefaultSaveAndCloseAction = False

        ' The Open Item button is added between BeginNewGroup and FinishNewGroup, so it lands in
        ' the "Related Item Actions" group; its key must match the one tested in
        ' ManageCustomActions.
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.OpenRelatedItem, CustomKeys.OpenRelatedItem, My.Resources.Images.configured_Items_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup(CustomKeys.OtherActionsGroup, CustomKeys.OtherActionsGroup, False)

        Return settings
    End Function
    ''' <summary>
    ''' Routes ribbon clicks by tool key; only Open Item is handled here and every other key is
    ''' passed to the base class so inherited actions keep working.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.OpenRelatedItem
                OpenConfiguredItem()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    Private Sub OpenConfiguredItem()
        LoadConfiguredItemRelatedRecordGuid()
    End Sub
    ''' <summary>
    ''' Call numbers open a pick list seeded with the item number or name text and run no command;
    ''' all other types run a server lookup keyed by the current record's GUID.
    ''' </summary>
    Private Sub LoadConfiguredItemRelatedRecordGuid()
        ' The stored field value is converted to Byte before the enum cast, so it must fit the
        ' Byte range.
        Dim itemType As BilledAssignmentTable.ItemType = CType(CByte(m_frmDetails.CurrentFieldValue(BilledAssignment.Fields.Item_Type.ToString, True, False)), BilledAssignmentTable.ItemType)
        If itemType = BilledAssignmentTable.ItemType.CallNumber Then
            Dim pickList As New FrmCallNumberRelatedRecordPickListMain()
            pickList.ShowForm(m_frmDetails.CurrentFieldValue(BilledAssignment.Fields.Item_Number_or_Name.ToString, True, False).ToString())
        Else
            Dim configuredAccountId As Guid = m_frmDetails.GuidFieldValue()

            Dim cmd As New GeneralCommandBase("ConfiguredItemByAccount.SELECT.RelatedRecordGuid", "Loading related item reference")
            cmd.CanCancel = False
            cmd.ModelState.HashTable("BilledAssignment_GUID") = configuredAccountId
            ' The item type is carried in the command's model state and read back by
            ' RelatedRecordLoadedForOpen to choose which form to open.
            cmd.ModelState.HashTable("BilledAssignment_ItemType") = itemType
            ' The handler is attached before the command is run, so the AsyncCommandEnded event
            ' already has its subscriber when execution starts.
            AddHandler cmd.AsyncCommandEnded, AddressOf RelatedRecordLoadedForOpen
            CoreExecutionManager.RunCommandWithNotification(cmd)
        End If
    End Sub
    ''' <summary>
    ''' Completion handler for the lookup: an exception or an empty GUID shows an error form;
    ''' otherwise the item type chooses an editor, and most editors are built with empty arguments
    ''' and shown with the related GUID.
    ''' </summary>
    Private Sub RelatedRecordLoadedForOpen(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs)
        If e.TransferCommand.ModelState.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, e.TransferCommand.ModelState.Exception, ExceptionMessageBoxSymbol.Error, "")
        Else
            Dim relatedRecordGuid As Guid = GuidHelper.ObjectToGuid(e.TransferCommand.ModelState.HashTable("GUID"))
            ' A GUID that converts to Guid.Empty is treated as no related record being found.
            If relatedRecordGuid = Guid.Empty Then
                DisplayMessage.ShowErrorForm(Me, New Exception("Related record reference was not found."), ExceptionMessageBoxSymbol.Error, "")
            Else
                Select Case CType(CByte(e.TransferCommand.ModelState.HashTable("BilledAssignment_ItemType")), BilledAssignmentTable.ItemType)
                    Case BilledAssignmentTable.ItemType.Circuit
                        Dim frm As New Frm_SettingsCircuitMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Network_Device
                        Dim frm As New FrmNetworkDeviceMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.SetMain
                        ' Set records open only if the helper first loads the data they need; when
                        ' LoadDataNeededForShow returns False, nothing is shown.
                        Dim helper As New FrmSetManagementList.EditRecordHelper
                        If helper.LoadDataNeededForShow(relatedRecordGuid, Me) Then
                            helper.ShowSetRecordFromSettings(Nothing)
                        End If
                    Case BilledAssignmentTable.ItemType.Old_Cell_Phone
                        Dim frm As New FrmCellPhoneMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Circuit_Segment
                        Dim frm As New Frm_SettingsSegmentMain(Nothing, 0L, Nothing, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.General_Task
                        Dim frm As New frmGeneralTaskMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Order_or_Trouble
                        ' The "Trouble Ticket" value is converted with False as the fallback
                        ' passed to TryBoolean, and it fills the constructor slot where other
                        ' forms pass 0L.
                        Dim isTroubleTicket As Boolean = ConvHelper.TryBoolean(e.TransferCommand.ModelState.HashTable("Trouble Ticket"), False)
                        Dim frm As New FrmParent_WorkOrderMain(Nothing, isTroubleTicket, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Subscriber
                        Dim frm As New FrmSubscriberMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Organization
                        Dim frm As New FrmBasicOrganizationMain(Nothing, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Customer_Code
                        Dim frm As New FrmCustomerCodeMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Hardware
                        Dim frm As New FrmHardwareMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Standard_Set_Device
                        Dim frm As New FrmStandardSetMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Bulk_Import_Project
                        Dim frm As New FrmBulkImportProjectMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    Case BilledAssignmentTable.ItemType.Land_Radio
                        Dim frm As New FrmLandRadioMain(Nothing, 0L, Nothing)
                        frm.ShowForm(relatedRecordGuid)
                    ' Any item type without a case above, including CallNumber, gets an
                    ' information message instead of a form.
                    Case Else
                        DisplayMessage.Show("This related item type cannot be displayed from this location.", "Cannot display configured item")
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the stored account type to the details form.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmConfiguredItemAccountEquipmentDetail(m_accountType)
    End Function
    ''' <summary>
    ''' Nothing means no account type was given.
    ''' </summary>
    Private m_accountType As BillingAccount.Account_Type?
    ''' <summary>
    ''' Each constant serves both as the tool key and as the caption passed to AddButtonTool.
    ''' </summary>
    Public Class CustomKeys
        Public Const OtherActionsGroup As String = "Related Item Actions"
        Public Const OpenRelatedItem As String = "Open Item"
    End Class
End Class
