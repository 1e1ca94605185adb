' Drives the vendor invoice editing window: it builds the ribbon of view, import and billing
' tools, then routes each tool click to a handler. Most import and rollback work is handed to the
' FrmVendorInvoiceDetail form created by CreateDetailsForm, and the list sub-forms are created
' lazily and reloaded whenever details load. The billed state is shared through m_billedInvoiceDTO
' and m_isBilled. Both are set only by AfterDetailsLoaded_ManageDiscrepancies, and the billing
' actions refuse to run until that method has set them.
Imports System.ComponentModel
Imports Unique.DTO.Table
Imports Infragistics.Win.UltraWinToolbars

Imports Unique.Base.Utilities
Imports Unique.Base
Imports Unique.DTO.Base
Imports Unique.UtilityBase.DataAccess
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.ControlUtilities
Imports Unique.Utilities
Imports SC = Unique.CAIRS.Common.Schema


Public Class FrmVendorInvoiceMain
    Inherits CAIRS.FrmGenericEditMain

    ''' <summary>
    ''' Declared WithEvents so that assigning it in CreateDetailsForm wires its
    ''' AfterFileOperationCompleted event to the handler in this form.
    ''' </summary>
    Private WithEvents m_frmVendorInvoiceDetail As FrmVendorInvoiceDetail

    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.VendorInvoice(), GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument list, before any instance
    ''' member can be used.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim returnHelper As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Vendor Invoice", displayOption)


        ' Read once per form construction and defaults to False. It gates the "Add Active Calls
        ' Import" button and the whole Billing Actions group, so RunBilling and OpenBillingRun can
        ' be reached from the ribbon only when it is True.
        Dim bUseActiveCalls As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)

        returnHelper.BeginNewGroup()

        'Update Documentation\Ribbon Definition.xlsm after any change is made to the Ribbon, bar and menu items.
        returnHelper.AddStateButtonTool("ViewDetails", "General", My.Resources.Images.Building_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Each tool key string passed here and below must equal a constant in CustomKeys, or
        ' ManageCustomActions sends the click to the base class instead.
        returnHelper.ViewDetailsStateToolKey = "ViewDetails"


        returnHelper.AddStateButtonTool("Imported Calls", "Imported Calls", My.Resources.Images.Active_Call_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        returnHelper.AddStateButtonTool("Imported Charges", "Imported Charges", My.Resources.Images.Active_Call_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        returnHelper.AddStateButtonTool("Imported Equipment and Services", "Imported Equipment and Services", My.Resources.Images.E_S_32, RibbonToolSize.Large, Nothing, "StaySelected", False)


        AddHistoryStateButtonTool(returnHelper)


        returnHelper.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(returnHelper)

        returnHelper.BeginNewGroup()

        returnHelper.AddButtonTool("Add Files to Import", "Add Files to Import", My.Resources.Images.Sync_ImportExternalData_32, RibbonToolSize.Large, False, Nothing, False, True, -1)

        ' Uses a line-continued single-line If, so only this one button depends on the setting.
        If bUseActiveCalls Then _
           returnHelper.AddButtonTool("Add Active Calls Import", "Add Active Calls Import", My.Resources.Images.Active_Call_32, RibbonToolSize.Large, False, Nothing, False, True, -1)

        returnHelper.AddButtonTool("Import Now", "Import Now", My.Resources.Images.Sync_from_File_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        returnHelper.AddButtonTool("Rollback All", "Rollback All", My.Resources.Images.Sub_Reject_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        returnHelper.AddButtonTool("Rollback Selected File", "Rollback Selected File", My.Resources.Images.Sub_Reject_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        returnHelper.AddButtonTool("Failed Imports", "Failed Imports", My.Resources.Images.Sync_911Interface_View_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        returnHelper.AddButtonTool("Retry Failed Imports", "Retry Failed Imports", My.Resources.Images.History_32_Refresh, RibbonToolSize.Large, False, Nothing, False, True, -1)

        returnHelper.FinishNewGroup("Import File Actions", "Import File Actions", False)

        If bUseActiveCalls Then
            returnHelper.BeginNewGroup()

            returnHelper.AddButtonTool("Run Billing", "Run Billing", My.Resources.Images.billing_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
            returnHelper.AddButtonTool("Open Billing Run", "Open Billing Run", My.Resources.Images.billing_32, RibbonToolSize.Large, False, Nothing, False, True, -1)

            returnHelper.FinishNewGroup("Billing Actions", "Billing Actions", False)
        End If

        ' A separate VendorInvoice action instance is created here, because the one passed to the
        ' base constructor is not reachable from this shared function.
        AddFileAttachmentsGroup(returnHelper, New Unique.CAIRS.Common.Actions.VendorInvoice())

        Return returnHelper

    End Function

    ''' <summary>
    ''' Handles clicks on the tools built in GetSettings, matching on the tool key, and leaves every
    ''' other key to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions( _
          ByVal sender As System.Object, _
          ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Call ShowDetailsFromRibbon()
            Case CustomKeys.ViewCalls
                Call ShowCalls()
            Case CustomKeys.ViewCallCharges
                Call ShowCallCharges()
            Case CustomKeys.ViewCharges
                Call ShowEquipmentAndServices()
            Case CustomKeys.AddFileToImport
                Call AddFileToImport()
            Case CustomKeys.AddActiveCallsImport
                Call AddActiveCallsImport()
            Case CustomKeys.ImportNow
                Call ImportNow()
            Case CustomKeys.RollbackAllFiles
                Call RollbackAllFiles()
            Case CustomKeys.RollbackSelectedFile
                Call RollbackSelectedFile()
            Case CustomKeys.FailedImports
                Call ReviewFailedImports()
            Case CustomKeys.RetryFailedImports
                Call RetryFailedImports()
            Case CustomKeys.RunBilling
                RunBilling()
            Case CustomKeys.OpenBillingRun
                OpenBillingRun()
            ' Keys not listed here, such as the history, report and attachment tools added by the
            ' base helpers, are handled by the base implementation.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    ''' <summary>
    ''' Opens the billing run this invoice was billed in. m_isBilled is only True when
    ''' m_billedInvoiceDTO is non-null, because both are set together, so reading BillingRunGUID
    ''' after these checks does not meet a null DTO.
    ''' </summary>
    Private Sub OpenBillingRun()
        If CanDoBillingOperation() = False Then
            Exit Sub
        End If
        ' The earlier CanDoBillingOperation check makes m_isBilled non-null, so reading .Value
        ' here cannot fail.
        If Not m_isBilled.Value Then
            DisplayMessage.Show("This invoice has not been billed yet.  There is no billing run to display.")
            Exit Sub
        End If

        Dim displayBillingRun As FrmBillingRunMain = New FrmBillingRunMain(Nothing, 0, Nothing)
        displayBillingRun.ShowForm(m_billedInvoiceDTO.BillingRunGUID)
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: every import file is completed, the invoice has finished
    ''' loading and is not billed, no billing run is active, and pending edits are saved. Only then
    ''' is the billing dialog shown. Any exception, including the InformationMessageException thrown
    ''' by ImportedFileProperly, is shown by the Catch rather than returned.
    ''' </summary>
    Private Sub RunBilling()

        Try
            If ImportedFileProperly() = False Then
                Exit Sub
            End If
            If CanDoBillingOperation() = False Then
                Exit Sub
            End If
            ' Nullable Boolean in an If condition: a True value stops here, and
            ' CanDoBillingOperation has already excluded Nothing.
            If m_isBilled Then
                DisplayMessage.Show("This invoice has already been billed.")
                Exit Sub
            End If

            If (BillingInProgress()) Then
                DisplayMessage.Show("Billing for this invoice is already in progress", "Cannot Start Billing Run", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Call this before taking the Guid value.
            If Not PromptSaveBeforeContinue(True) Then
                Exit Sub
            End If

            ' Reads the invoice date through the form's default indexer after the save prompt, so
            ' the value passed to billing matches what was saved.
            Dim dateInputDate As Date = CDate(Me(SC.VendorInvoice.Fields.Invoice_Date.ToString))
            ' CreateBillingRunComplete is passed as the completion callback, and it closes this
            ' form once the run has been created.
            BillingRunCreationHelper.ShowBillInvoice(Me.GuidFieldValue, dateInputDate, AddressOf CreateBillingRunComplete)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the controller, synchronously, whether a billing run exists for the invoice GUID held
    ''' in the detail form's model state. The "IsAvailable" entry is read as the in-progress flag,
    ''' and TryBoolean turns a missing or non-Boolean value into False, which means not in progress.
    ''' </summary>
    Private Function BillingInProgress() As Boolean

        Dim typedGuid As Guid = GuidHelper.ObjectToGuid((m_frmVendorInvoiceDetail.ModelState.HashTable("GUID")))
        Dim actionString As String = "VendorInvoice.LIST.CheckBillingRun"

        Dim CheckBillingRunModelState As Unique.Utilities.ModelState
        CheckBillingRunModelState = New Unique.Utilities.ModelState(actionString)
        CheckBillingRunModelState.HashTable("GUID") = typedGuid
        WinController.TransferControl(CheckBillingRunModelState)

        Dim isInProgress As Boolean = ConvHelper.TryBoolean(CheckBillingRunModelState.HashTable("IsAvailable"), False)
        Return isInProgress

    End Function

    ''' <summary>
    ''' Never returns False. It returns True or throws an InformationMessageException, which
    ''' RunBilling's Catch shows to the user.
    ''' </summary>
    Private Function ImportedFileProperly() As Boolean

        Dim List As Global.System.Collections.Generic.List(Of Global.Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = m_frmVendorInvoiceDetail.GetFiles()

        ' Only the first file's status is checked for NoFile. For example, statuses [NoFile] or an
        ' empty list throw the "no files" message, while [Completed, Pending] passes this test and
        ' is stopped by the loop below.
        If List.Count = 0 OrElse List(0).Status = Global.Unique.DTO.Table.VendorInvoiceImportFile.Status.NoFile Then
            Throw New InformationMessageException("No files have been imported. Please import one or more files.")
        End If

        ' Every file must be Completed. For example, [Completed, Completed] returns True, while
        ' [Completed, Failed] throws on the second file.
        For Each currentDTO As Global.Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In List
            If currentDTO.Status <> Global.Unique.DTO.Table.VendorInvoiceImportFile.Status.Completed Then
                Throw New InformationMessageException("One or more file(s) to be imported have not completed. Complete import file processes before running a bill.")
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Turns off the unsaved-changes prompt before closing, because the billing dialog path already
    ''' passed through PromptSaveBeforeContinue.
    ''' </summary>
    Private Sub CreateBillingRunComplete()

        doesSaveChangesPrompt = False

        Call Me.Close()
    End Sub

    ''' <summary>
    ''' m_isBilled stays Nothing until AfterDetailsLoaded_ManageDiscrepancies runs, so Nothing is
    ''' taken to mean the invoice is still loading.
    ''' </summary>
    Private Function CanDoBillingOperation() As Boolean

        If Not m_isBilled Is Nothing Then
            Return True
        Else
            DisplayMessage.Show("The invoice is still loading.  Please wait until loading has completed.")
            Return False
        End If

    End Function


    ''' <summary>
    ''' Each import action first saves through SaveAll(False) and aborts if the save fails, so the
    ''' detail form works against a stored invoice. The rollback and retry actions below skip this
    ''' save.
    ''' </summary>
    Private Sub AddFileToImport()
        If SaveAll(False) = False Then Exit Sub

        Me.m_frmVendorInvoiceDetail.AddFilesToImport()
    End Sub

    Private Sub AddActiveCallsImport()
        If SaveAll(False) = False Then Exit Sub

        Me.m_frmVendorInvoiceDetail.AddActiveCallsImport()
    End Sub

    Private Sub ImportNow()
        If SaveAll(False) = False Then Exit Sub

        Me.m_frmVendorInvoiceDetail.ImportNow()

    End Sub

    Private Sub RollbackAllFiles()
        Me.m_frmVendorInvoiceDetail.RollbackAllFiles()
    End Sub

    Private Sub RetryFailedImports()
        Me.m_frmVendorInvoiceDetail.RetryFailedImports()
    End Sub

    ''' <summary>
    ''' Called by the base form to get its details form. Storing it in the WithEvents field also
    ''' attaches this form's event handler.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmVendorInvoiceDetail = New FrmVendorInvoiceDetail()

        Return m_frmVendorInvoiceDetail
    End Function
    ''' <summary>
    ''' When a file operation finishes on an invoice that is marked billed, the invoice is reloaded
    ''' asynchronously to refresh its billing link. The reload turns record locking off, so it does
    ''' not contend with the lock this form already holds.
    ''' </summary>
    Private Sub m_frmVendorInvoiceDetail_AfterFileOperationCompleted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_frmVendorInvoiceDetail.AfterFileOperationCompleted
        ' The async callback and this event can arrive after the form has closed, so both exit on
        ' a disposed form.
        If Me.IsDisposed Then Exit Sub
        If (Not m_frmVendorInvoiceDetail.HasBilledDiscrepancies) Then Exit Sub

        Dim ms As Unique.Utilities.ModelState
        ms = New Unique.Utilities.ModelState("VendorInvoice.SELECT")
        ms.HashTable("GUID") = Me.GuidFieldValue
        ms.HashTable("RecordLocking_UseRecordLocking") = False
        WinController.TransferControlAsync(ms, AddressOf ReloadDetailCopyCompleted)

    End Sub

    ''' <summary>
    ''' Copies only the billing link into the existing detail model state rather than replacing it,
    ''' then reevaluates the billed status. If the reload returns no "BillingPeriodInvoice" key, the
    ''' previous billed state is kept unchanged.
    ''' </summary>
    Private Sub ReloadDetailCopyCompleted(ByVal sender As System.Object, ByVal modelLoad As Unique.Utilities.ModelState)
        If Me.IsDisposed Then Exit Sub

        If modelLoad.HashTable.ContainsKey("BillingPeriodInvoice") Then
            m_frmVendorInvoiceDetail.ModelState.HashTable("BillingPeriodInvoice") = modelLoad.HashTable("BillingPeriodInvoice")
            Me.AfterDetailsLoaded_ManageDiscrepancies()
        End If

    End Sub

    Private Sub RollbackSelectedFile()
        Me.m_frmVendorInvoiceDetail.RollbackSelectedFile()
    End Sub

    ''' <summary>
    ''' When DoesVendorInvoiceImportFileExist(False) returns True, the user only gets an explanatory
    ''' message. Otherwise a generic list of the raw rows that failed to import is opened, filtered
    ''' by this invoice's GUID as a constant parameter.
    ''' </summary>
    Private Sub ReviewFailedImports()
        If Me.m_frmVendorInvoiceDetail.DoesVendorInvoiceImportFileExist(False) Then
            DisplayMessage.Show("Reason for upload and import discrepency could be call types that are not allowed to bill has changed.", _
                                "Cannot view failed active calls imports.", _
                                Windows.Forms.MessageBoxButtons.OK, _
                                Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim mainToolHelper As ControlUtilities.UltraToolbar.ToolHelper
        mainToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Rows that failed to import", 0)

        Dim listActionSet As ControlUtilities.Generic.UniqueActionSet
        listActionSet = New ControlUtilities.Generic.UniqueActionSet("VendorInvoiceImportFileRawDataRow.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)

        Dim detailCallList As FrmGenericListMain
        detailCallList = New FrmGenericListMain(mainToolHelper, listActionSet)

        Dim modelList As Global.System.Collections.Generic.List(Of Global.Unique.Utilities.UniqueModelStateItem)
        modelList = New Global.System.Collections.Generic.List(Of Global.Unique.Utilities.UniqueModelStateItem)()

        modelList.Add(Global.Unique.Utilities.UniqueModelStateItem.CreateForConstant("GUID", Me.GuidFieldValue))

        detailCallList.ShowFormAsync(modelList)

    End Sub


    ''' <summary>
    ''' Logic to run after a new detail form changes the state.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterDetailsLoaded(ByVal sender As Object, ByVal e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)

        ' The base class runs first, so the detail form's model state is loaded before the billing
        ' link is read from it.
        MyBase.AfterDetailsLoaded(sender, e)

        Me.AfterDetailsLoaded_ManageDiscrepancies()

        ' Only sub-forms already opened are reloaded with the current GUID. Unopened ones load
        ' when ShowCalls and its siblings first create them.
        If Not m_frmCallDetail Is Nothing Then
            m_frmCallDetail.LoadListAsync(Me.GuidFieldValue)
        End If

        If Not m_frmCallChargeDetail Is Nothing Then
            m_frmCallChargeDetail.LoadListAsync(Me.GuidFieldValue)
        End If

        If Not m_frmEquipServiceDetail Is Nothing Then
            m_frmEquipServiceDetail.LoadListAsync(Me.GuidFieldValue)
        End If

    End Sub
    ''' <summary>
    ''' Sets the shared billed state from the detail model state. A missing or wrongly typed
    ''' "BillingPeriodInvoice" entry counts as not billed and clears the status bar. A present entry
    ''' adds the "AddedDiscrepancy" status and marks the detail form, which the file-operation
    ''' handler later relies on.
    ''' </summary>
    Private Sub AfterDetailsLoaded_ManageDiscrepancies()

        Me.m_billedInvoiceDTO = TryCast(Me.m_frmVendorInvoiceDetail.ModelState.HashTable("BillingPeriodInvoice"), Global.Unique.DTO.Table.BillingPeriodInvoice.DTOBasic)

        If Me.m_billedInvoiceDTO Is Nothing Then
            StatusReset()

            Me.m_frmVendorInvoiceDetail.HasBilledDiscrepancies = False
            Me.m_isBilled = False
        Else
            Me.m_frmVendorInvoiceDetail.HasBilledDiscrepancies = True

            Dim discrepancyDescripiton As String = "This invoice has already been billed.  To change this invoice, the bill must be rolled back."
            Me.StatusUpdateKey("AddedDiscrepancy", discrepancyDescripiton, discrepancyDescripiton)
            Me.m_isBilled = True
        End If

    End Sub

    ''' <summary>
    ''' The sub-form is created and loaded only on first use and reused after that. MdiParent makes
    ''' it a child of this window, and ShowSubForm brings the existing instance to the front.
    ''' </summary>
    Private Sub ShowCalls()

        If m_frmCallDetail Is Nothing Then

            Dim callsActionSet As ControlUtilities.Generic.UniqueActionSet
            ' The last argument is the same tool key as the ribbon button, tying the list to that
            ' button.
            callsActionSet = New ControlUtilities.Generic.UniqueActionSet("VendorInvoice.LIST.ImportedCallDetailSingleInvoice", Nothing, Nothing, Nothing, Nothing, CustomKeys.ViewCalls)
            m_frmCallDetail = New FrmGenericListDetails(callsActionSet, True, True)
            m_frmCallDetail.FormDisplayOption = Me.FormDisplayOption
            m_frmCallDetail.MdiParent = Me

            Me.m_frmCallDetail.LoadListAsync(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmCallDetail)
    End Sub


    Private Sub ShowCallCharges()

        If m_frmCallChargeDetail Is Nothing Then

            Dim callsActionSet As ControlUtilities.Generic.UniqueActionSet
            callsActionSet = New ControlUtilities.Generic.UniqueActionSet("VendorInvoice.LIST.ImportedCallChargeDetailSingleInvoice", Nothing, Nothing, Nothing, Nothing, CustomKeys.ViewCallCharges)
            m_frmCallChargeDetail = New FrmGenericListDetails(callsActionSet, True, True)
            m_frmCallChargeDetail.FormDisplayOption = Me.FormDisplayOption
            m_frmCallChargeDetail.MdiParent = Me

            Me.m_frmCallChargeDetail.LoadListAsync(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmCallChargeDetail)
    End Sub


    Private Sub ShowEquipmentAndServices()

        If m_frmEquipServiceDetail Is Nothing Then

            Dim callsActionSet As ControlUtilities.Generic.UniqueActionSet
            callsActionSet = New ControlUtilities.Generic.UniqueActionSet("VendorInvoice.LIST.ImportedChargeDetailSingleInvoice", Nothing, Nothing, Nothing, Nothing, CustomKeys.ViewCharges)
            m_frmEquipServiceDetail = New FrmGenericListDetails(callsActionSet, True, True)
            m_frmEquipServiceDetail.FormDisplayOption = Me.FormDisplayOption
            m_frmEquipServiceDetail.MdiParent = Me

            Me.m_frmEquipServiceDetail.LoadListAsync(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmEquipServiceDetail)
    End Sub

    ''' <summary>
    ''' Billing link for the loaded invoice. It is null when the invoice is not billed and is set
    ''' together with m_isBilled.
    ''' </summary>
    Private m_billedInvoiceDTO As Global.Unique.DTO.Table.BillingPeriodInvoice.DTOBasic

    ''' <summary>
    ''' Nothing while loading, then True or False once the details have been evaluated.
    ''' CanDoBillingOperation depends on this three-state value.
    ''' </summary>
    Private m_isBilled As Boolean?
    ''' <summary>
    ''' Lazily created list sub-forms. Each stays null until its ribbon button is first clicked.
    ''' </summary>
    Private m_frmCallDetail As FrmGenericListDetails
    Private m_frmCallChargeDetail As FrmGenericListDetails
    Private m_frmEquipServiceDetail As FrmGenericListDetails

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions. Changing a value here without
    ''' changing the matching ribbon tool breaks that button's routing.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewCalls As String = "Imported Calls"
        Public Const ViewCallCharges As String = "Imported Charges"
        Public Const ViewCharges As String = "Imported Equipment and Services"
        Public Const AddFileToImport As String = "Add Files to Import"
        Public Const AddActiveCallsImport As String = "Add Active Calls Import"

        Public Const ImportNow As String = "Import Now"
        Public Const RollbackAllFiles As String = "Rollback All"
        Public Const RollbackSelectedFile As String = "Rollback Selected File"
        Public Const FailedImports As String = "Failed Imports"
        Public Const RetryFailedImports As String = "Retry Failed Imports"

        Public Const RunBilling As String = "Run Billing"
        Public Const OpenBillingRun As String = "Open Billing Run"

    End Class

End Class
