Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.Root
Imports Unique.Utilities.ConvHelper
Imports CAIRS.UICore
Imports CAIRS.ControlUtilities.UltraToolbar
Imports DTO = Unique.DTO
Imports Table = Unique.DTO.Table
Imports WinController = Unique.CAIRS.ClientFacade.PresentationLayer.WinController.BusinessProxy
Imports Unique.Framework.SystemSetting.Data

''' <summary>
''' Edit form for one billing run. Rollback, Adjust Rates and Finalize all send a request keyed by
''' the run and then refresh or close, rather than saving through the form.
''' </summary>
Public Class FrmBillingRunMain
    Inherits FrmGenericEditMain

#Region "Initialization"

    Private Class CustomKeys
        'This is a mock enumeration until UI gives us something better.

        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' Must equal ViewDetails &amp; ".ShowItem", because ManageCustomActions matches that
        ''' concatenation. Renaming ViewDetails changes both keys together.
        ''' </summary>
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

        Public Const RollbackRun As String = "Rollback"
        Public Const AdjustRates As String = "Adjust Rates"
        Public Const FinalizeRun As String = "Finalize"

        Public Const CustomReports As String = "Custom Billing Reports"
        Public Const GlobalReport As String = "Attempt Global Report Delivery"
    End Class

    ''' <summary>
    ''' Set only in CreateDetailsForm, so it is Nothing until the base form builds its details form.
    ''' SelectCustomReport and GiveWarningOnRollback depend on it.
    ''' </summary>
    Private m_frmCustomDetail As FrmBillingRunDetail

    'Sets up both tool bars actions
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim helper As New ToolHelper("Billing Run", displayOption)
        helper.HideDefaultDeleteAction = True
        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(helper)
        helper.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(helper)
        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.RollbackRun, "Rollback", My.Resources.Images.Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.AdjustRates, "Adjust Rates", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.FinalizeRun, "Finalize", My.Resources.Images.History_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Billing Actions", "Billing Actions", False)

        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.CustomReports, "Custom Billing Reports", My.Resources.Images.Report_Template_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.GlobalReport, "Attempt Global Report Delivery", My.Resources.Images.Reports_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Reporting", "Reporting", False)

        AddFileAttachmentsGroup(helper, New BillingRun)
        ' Must be the same key as the state button added at the top of the Show group.
        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return helper
    End Function

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs in the MyBase.New argument list, before any
        ' instance member can be used.
        MyBase.New(p_callBack, New BillingRun, GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Custom Toolbar Overrides"

    'Called to manage our added tools.
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetails & ".ShowItem"
                ShowDetailsFromRibbon()

            Case CustomKeys.RollbackRun
                RollbackRun()

            Case CustomKeys.AdjustRates
                BeginAdjustRates()

            Case CustomKeys.FinalizeRun
                BeginFinalizeRun()

            Case CustomKeys.CustomReports
                Me.SelectCustomReport()

            Case CustomKeys.GlobalReport
                AttemptGlobalReportDelivery()

            ' Keys not handled here go to the base, which keeps the history, menu report and file
            ' attachment tools working.
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

#End Region

#Region "Show On Main Form"

    Private Function ShowErrorIfFinalized() As Boolean
        ' A run counts as finalized whenever FinalizeDate holds a date. A return of True means the
        ' message was shown and the caller should stop.
        Dim finalizeDate As Date? = TryDate(m_frmDetails(BillingPeriodRun.Fields.Finalize_Date.ToString))
        If finalizeDate.HasValue Then
            DisplayMessage.Show("This billing run has already been finalized.")
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inverse of ShowErrorIfFinalized. It returns True, after showing the message, when there is
    ''' no CommitDate.
    ''' </summary>
    Private Function ShowErrorIfNotCommitted() As Boolean
        Dim commitDate As Date? = TryDate(m_frmDetails(BillingPeriodRun.Fields.Commit_Date.ToString))
        If commitDate.HasValue = False Then
            DisplayMessage.Show("This billing run has not been committed yet.")
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Adjust Rates"

    Private Sub CommitFundingComplete(ByVal sender As Object, ByVal e As ModelState)
        If Me.IsDisposed Then Exit Sub
        If e.Exception IsNot Nothing Then Exit Sub
        RefreshForm()
    End Sub

    Private Sub BeginAdjustRates()
        ' Both sides are compared as enum names. Only EditedTransaction runs may adjust rates.
        ' This check and the finalized check come before the save prompt, so the user is not asked
        ' to save for a run that cannot be adjusted.
        If CType(m_frmDetails("Billing_Run_Type"), Table.BillingPeriodRun.BillingRunType).ToString <> Table.BillingPeriodRun.BillingRunType.EditedTransaction.ToString Then
            DisplayMessage.ShowMessage("Cannot Adjust Rate on a Cost Transfer", MsgBoxStyle.Information, "Adjust Rate Restriction.")
            Exit Sub
        End If
        If ShowErrorIfFinalized() Then Exit Sub
        If HasChanges() Then
            If PromptSaveBeforeContinue(False) = False Then
                Exit Sub
            End If
        End If

        Dim effectiveDate As Date
        Using frmDatePicker As New FrmDatePicker("Adjust Rates - Select effective date for exchange rates.")
            Dim dateSelected_ = frmDatePicker.ShowDateTimePicker(Now(), True)
            If dateSelected_.Cancelled Then Exit Sub
            effectiveDate = dateSelected_.DateTimeSelected
        End Using

        'Update date
        Dim updateModel = New ModelState("BillingRunAdjustRate.UPDATE")
        ' The request carries only the GUID and the chosen ExchangeDate, so unsaved edits are not
        ' sent. That is why pending changes are saved first.
        updateModel.HashTable("GUID") = m_frmDetails.GuidFieldValue
        updateModel.HashTable(BillingPeriodRun.Fields.Effective_Date_For_Exchange_Rate.ToString) = effectiveDate
        ' On success the shared completion refreshes the form and starts the CES process monitor.
        WinController.TransferControlAsync(updateModel, AddressOf InitializeAndMonitorBillingCESProcess, "Adjusting Rates.")
    End Sub

#End Region

#Region "Custom"

    Private Sub SelectCustomReport()
        ' When the run has errors, only a user with the billing administrator privilege who
        ' confirms can open custom reports.
        If AllowProcess() = False Then Exit Sub
        m_frmCustomDetail.SelectCustomReport()
    End Sub

    Private Sub AttemptGlobalReportDelivery()
        Dim myModelState As New ModelState("BillingRun.UPDATE.AttemptGlobalReportDelivery")
        myModelState.HashTable("GUID") = m_frmDetails.GuidFieldValue

        WinController.TransferControlAsync(myModelState, AddressOf AttemptGlobalReportDeliveryCompleted, "Cleared Attempt Global  Report Delivery Date attempt CES process again.")
    End Sub

    Private Sub AttemptGlobalReportDeliveryCompleted(ByVal sender As Object, ByVal e As ModelState)
        If Me.IsDisposed Then Exit Sub
        If e.Exception IsNot Nothing Then Exit Sub

        ' The save prompt is turned off so the refresh reloads server data without asking to save
        ' local edits.
        Me.InitCallBack()
        Me.doesSaveChangesPrompt = False
        Me.RefreshForm()

    End Sub

#End Region

#Region "Rollback"

    Private Sub RollbackRun()
        ' The warning is decided before the confirmation, so the stronger message is shown
        ' whenever funding cannot be restored.
        Dim GiveWarn As Boolean = GiveWarningOnRollback()
        Dim PFmessage As MsgBoxResult
        If GiveWarn Then
            PFmessage = DisplayMessage.ShowMessage("Rollback will not be able to put funding back to unknown accounts. Fix account allotments directly or run another Status of Funds import before running another bill." & vbNewLine & vbNewLine & "Proceed and Rollback the current billing run?", MsgBoxStyle.YesNo, "Rollback confirmation.")
        Else
            PFmessage = DisplayMessage.ShowMessage("Rollback the current billing run?", MsgBoxStyle.YesNo, "Rollback confirmation.")
        End If
        If PFmessage <> MsgBoxResult.Yes Then Exit Sub

        Dim rollbackModel = New ModelState("BillingRun.DELETE")
        ' A copy is sent, so the form's own DataSet is left untouched while the asynchronous
        ' delete runs.
        rollbackModel.HashTable("DataSet") = m_frmDetails.DataSetInModel.Copy
        WinController.TransferControlAsync(rollbackModel, AddressOf RollbackRunCompleted, "Rolling back current billing run.")
    End Sub

    ''' <summary>
    ''' When the rollback message is displayed, we need to check if there are any billed invoices that would lack funding or have incorrect funding. 
    ''' Referencing the new logic that when a billing run is finalized, the attempted global delivery date is at this point no longer NULL if there are billed invoices.
    ''' Only thing working against this is that even if we had billed invoices, there wouldn't be anything in the File Delivery process that would have done this, but I asked QA
    ''' and it is an edge case they still want covered. 
    ''' </summary>
    Private Function GiveWarningOnRollback() As Boolean
        Dim WarnUser As Boolean
        Dim ds_ As DataSet = m_frmDetails.DataSetInModel

        Dim BillRunStartDate As Date? = TryDate(m_frmDetails(BillingPeriodRun.Fields.Commit_Date.ToString))

        ' With no CommitDate, the run always warns and the aggregate is not read.
        If BillRunStartDate.HasValue = False Then
            WarnUser = True
        Else
            'Since bill runs are directly tied to Billing aggregate, simply instantiating the BillingAgg frame and checking the aggregate items related to this billing run for accounts that were assigned without funding account query is a more direct approach. I did not see where having bill status tied into this frame would change this. 
            Dim documents_ As DataSet = m_frmCustomDetail.GetBillingPeriodAggregate.PrimaryDataSet

            ' Any aggregate row without a funded account is enough to warn. For example, 1
            ' unfunded row among 50 gives the warning.
            Dim dr() As DataRow = documents_.Tables("BillingPeriodAggregate").Select("FundedAccountAssocGUID IS NULL ") 'any unfunded entries suffice. 

            If dr.Count > 0 Then 'there are unfunded accounts. No need to check if these were billed, it is enough to know they were NOT hit and could be hit. 
                WarnUser = True
            End If
        End If

        Return WarnUser
    End Function


    Private Sub RollbackRunCompleted(ByVal sender As Object, ByVal e As ModelState)
        If Me.IsDisposed Then Exit Sub
        If e.Exception IsNot Nothing Then Exit Sub

        Me.InitCallBack()
        'Manually close form to prevent any changes user may have made being saved on close.
        Me.doesSaveChangesPrompt = False
        ' The run no longer exists after rollback, so the form closes. The save prompt was turned
        ' off so closing cannot save leftover edits.
        Me.Close()
    End Sub

#End Region

#Region "Finalize"

    Private ReadOnly Property BillingRunHasErrors As Boolean
        Get
            ' Defaults to True, so a missing or unreadable flag is treated as errors and forces
            ' the administrator path.
            Return TryBoolean(Me("BillingRunHasErrors"), True)
        End Get
    End Property

    'Checks if we can continue the action.
    Private Function AllowProcess() As Boolean
        'If there are no errors then we can proceed.
        If BillingRunHasErrors = False Then Return True

        'Make sure the user has the Billing Administrator action allowed.
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("BillingAdministrator.UPDATE") = False Then
            ' Returns without a message, so users without the privilege see nothing happen.
            Return False
        End If

        'Get a confirmation from the user to continue.
        Dim result = DisplayMessage.Show("The Billing Run has errors. Do you want to proceed with this action anyway?", "Billing Administrator Confirmation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        ' Only Cancel stops the action; OK continues despite the errors.
        If result = DialogResult.Cancel Then
            Return False
        End If

        Return True
    End Function

    Private Sub BeginFinalizeRun()
        ' Steps run in this order: error gate, commit check, confirmation, save prompt, then the
        ' request. Declining the confirmation therefore never triggers a save.
        If AllowProcess() = False Then Exit Sub
        If ShowErrorIfNotCommitted() Then Exit Sub

        Dim PFmessage As MsgBoxResult
        ' The setting defaults to False. When it is True, the message adds that a rollback after
        ' finalizing needs the billing data reimported.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Discard Original Billing Data After Finalize", False) Then
            PFmessage = DisplayMessage.ShowMessage("Finalize the current billing run? " & vbNewLine & "Finalizing will make bill available in Subscriber Portal. " & vbNewLine & "If billing is rolled back later, billing data will need to be reimported.", MsgBoxStyle.YesNo, "Finalize confirmation.")
        Else
            PFmessage = DisplayMessage.ShowMessage("Finalize the current billing run? " & vbNewLine & "Finalizing will make bill available in Subscriber Portal.", MsgBoxStyle.YesNo, "Finalize confirmation.")
        End If
        If PFmessage <> MsgBoxResult.Yes Then Exit Sub


        If HasChanges() Then
            If PromptSaveBeforeContinue(False) = False Then Exit Sub
        End If

        Dim finalizeModel = New ModelState("BillingRunFinalize.UPDATE")
        finalizeModel.HashTable("GUID") = m_frmDetails.GuidFieldValue
        WinController.TransferControlAsync(finalizeModel, AddressOf InitializeAndMonitorBillingCESProcess, "Finalizing current billing run.")

    End Sub

    ''' <summary>
    ''' Shared completion for Adjust Rates and Finalize. The first refresh shows the server's state
    ''' at once, and the monitor refreshes again when the CES process ends.
    ''' </summary>
    Private Sub InitializeAndMonitorBillingCESProcess(ByVal sender As Object, ByVal e As ModelState)
        If Me.IsDisposed Then Exit Sub
        If e.Exception IsNot Nothing Then Exit Sub

        RefreshForm()

        ' A new monitor and handler are created for each request, and each one refreshes the form
        ' once when it completes.
        Dim monitor_ As New SingleServiceMonitor
        AddHandler monitor_.MonitoringComplete, AddressOf CreateBillingRunMonitoringComplete
        monitor_.StartAndMonitorCESProcess("BillingRun.INSERT.ManageCESProcess", "Processing Rate Adjustments, New Billing Runs, Cost Transfers, and Managing Finalized Billing Runs")

    End Sub

    Private Sub CreateBillingRunMonitoringComplete(ByVal sender As Object, ByVal e As UICore.MonitoringCompleteEventArgs)
        ' Monitoring can finish after the form has closed, so a disposed form is left alone.
        If Me.IsDisposed Then Exit Sub

        RefreshForm()
    End Sub

#End Region

#Region "Prevent flag being removed"

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The reference is kept typed as FrmBillingRunDetail so this form can call its custom
        ' report and aggregate members.
        Me.m_frmCustomDetail = New FrmBillingRunDetail
        Return Me.m_frmCustomDetail
    End Function

#End Region

End Class
