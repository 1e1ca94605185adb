' Shows the detail form for a rejected call charge account inside the generic edit shell. Its
' toolbar hides save-and-new, refresh and delete, and adds a group of three buttons for creating a
' set, a cell phone or a work order. ShowForm stores the caller's Params before the base form is
' shown. CreateDetailsForm then passes those same parameters to the new detail form, so they must
' be set first. Toolbar clicks are routed by tool key, and only a saved new set calls back to
' refresh the detail form.
Imports CAIRS.ControlUtilities

Public Class FrmRejectedCallChargeAccountMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Set by ShowForm and read in CreateDetailsForm; it is Nothing until ShowForm has run.
    ''' </summary>
    Private m_params As Params
    ''' <summary>
    ''' Kept so the set-saved callback reloads sets on the same detail form that was handed to the
    ''' base form.
    ''' </summary>
    Private m_frmCallAccountDetail As FrmRejectedCallChargeAccountDetails


    ''' <summary>
    ''' Both the invoice and billing period keys are nullable, so a caller can give only the
    ''' directory number and account.
    ''' </summary>
    Class Params
        Property DirectoryNumber As String
        Property AccountGUID As Guid
        Property InvoiceGUID As Guid?
        Property BillingPeriodGUID As Guid?
    End Class

    Public Sub New()
        MyBase.New(Nothing, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.VendorInvoice, "Matching Account Record"), GetSettings, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' ManageCustomActions matches e.Tool.Key against these strings, so each must equal the key
    ''' passed to AddButtonTool exactly.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const NewSet As String = "New Set"
        Public Const NewCellPhone As String = "New Cell Phone"
        Public Const NewWorkOrder As String = "New Work Order"

        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Private Shared m_actionSection As Unique.CAIRS.Common.Actions.VendorInvoice
    Private Shared Function GetSettings() As UltraToolbar.ToolHelper
        Dim settings As New UltraToolbar.ToolHelper("Rejected Call Records Detail", 0L)
        settings.HideDefaultSaveAndNewAction = True
        settings.HideRefreshAction = True
        settings.HideDefaultDeleteAction = True
        ' The three add buttons sit between BeginNewGroup and FinishNewGroup, so they appear
        ' together under the "Add Record" caption.
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.NewSet, "Add New Set", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.AddButtonTool(CustomKeys.NewCellPhone, "Add New Cell Phone", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.AddButtonTool(CustomKeys.NewWorkOrder, "Start New Work Order", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup("Add Record", "Add Record", False)

        Return settings
    End Function

    Public Sub ShowForm(ByVal p_params As Params)
        m_params = p_params
        ' The record is identified by m_params rather than by one key, so the base form receives
        ' an empty GUID.
        MyBase.ShowForm(Guid.Empty)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmCallAccountDetail = New FrmRejectedCallChargeAccountDetails
        ' The parameters are applied before the form is returned, so the detail form is filled for
        ' this account before the base form uses it.
        m_frmCallAccountDetail.UpdateExtensionDetailInfo(m_params)

        Return m_frmCallAccountDetail
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.NewSet
                ShowNewSet()
            Case CustomKeys.NewCellPhone
                ShowNewCellPhone()
            Case CustomKeys.NewWorkOrder
                ShowNewWorkOrder()

            ' Keys not listed above fall through to the base handler, so the standard toolbar
            ' actions still work.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ShowNewSet()
        Dim m_frmSetMain As FrmSetManagementList.EditRecordHelper
        m_frmSetMain = New FrmSetManagementList.EditRecordHelper()
        ' The callback reloads the detail form's set list once the new set is saved, so the new
        ' set can be picked without reopening.
        m_frmSetMain.ShowAddNewForm(AddressOf CallBack_SetSaved)
    End Sub

    Private Sub CallBack_SetSaved()
        m_frmCallAccountDetail.LoadSets()
    End Sub

    Private Sub ShowNewWorkOrder()
        Dim m_frmAddInPlaceMain As FrmGenericEditMain
        ' Unlike a new set, no callback is given here, so the detail form is not refreshed after
        ' the work order is saved.
        m_frmAddInPlaceMain = New FrmParent_WorkOrderMain(Nothing, False, Nothing)
        m_frmAddInPlaceMain.ShowAddNewForm()
    End Sub

    Private Sub ShowNewCellPhone()
        Dim m_frmMain As FrmCellPhoneMain
        m_frmMain = New FrmCellPhoneMain(Nothing, 0L, Nothing)
        m_frmMain.ShowAddNewForm()
    End Sub

    Private Shared Function GetActionSet() As ControlUtilities.Generic.UniqueActionSet
        ' Each call replaces the shared action section that is also held in m_actionSection.
        m_actionSection = New Unique.CAIRS.Common.Actions.VendorInvoice
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(m_actionSection, "Rejected Numbers")
        Return actionSet

    End Function

End Class
