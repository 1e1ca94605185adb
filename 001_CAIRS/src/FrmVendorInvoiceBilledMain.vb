' Shows a billed invoice record in a generic edit form whose ribbon toolbar is built by a shared
' settings function before the base constructor runs. Ribbon clicks are routed by tool key.
' General and Invoice Validation switch which sub-form is shown, Open Billing Run opens the linked
' billing run in its own window, and other keys go to the base class. The validation list form is
' built on first request and reused after that.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.UtilityBase
Public Class FrmVendorInvoiceBilledMain
#Region "Fields"

    ''' <summary>
    ''' Stays Nothing until the first Invoice Validation click, then keeps that form for reuse.
    ''' </summary>
    Dim m_FrmImportValidation As FrmGenericListDetails = Nothing

#End Region

#Region "Constructor"

    Public Sub New(p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings must be Shared because it is called inside the MyBase.New argument list,
        ' before the instance exists.
        MyBase.New(p_callBack, New Global.Unique.CAIRS.Common.Actions.BillingRunInvoice, GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Get Settings"

    ''' <summary>
    ''' Hides the default save-and-new and delete actions, adds the Show and Billing Actions groups
    ''' plus file attachments, and sets General as the details view state tool.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Billed Invoice", displayOption)
        helper.HideDefaultSaveAndNewAction = True
        helper.HideDefaultDeleteAction = True
        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewValidation, "Invoice Validation", My.Resources.Images.Bill_Cert_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(helper)
        helper.FinishNewGroup("Show", "Show", False)

        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.OpenBillingRun, "Open Billing Run", My.Resources.Images.billing_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Billing Actions", "Billing Actions", False)

        AddFileAttachmentsGroup(helper, New Global.Unique.CAIRS.Common.Actions.BillingRunInvoice)

        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return helper
    End Function

#End Region

    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)

        Dim key As String = e.Tool.Key
        Select Case key
            ' Both the ribbon key and its ".ShowItem" variant open the details view.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case CustomKeys.ViewValidation
                ShowValidation()
            Case CustomKeys.OpenBillingRun
                OpenBillingRun()
            Case Else
                ' Unmatched keys go to the base handler, so the default toolbar actions still
                ' work.
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

#Region "Show Validation"

    Private Sub ShowValidation()

        If m_FrmImportValidation Is Nothing Then

            Dim actionSet As ControlUtilities.Generic.UniqueActionSet = _
                New ControlUtilities.Generic.UniqueActionSet("BillingPeriodAggregate.LIST.BillingPeriodAggregateByInvoice", Nothing, _
                                                                             Nothing, Nothing, _
                                                                             Nothing, "Invoice Validation")

            ' The list takes the current record's GUID as its load parameter and runs inside this
            ' form as its MDI parent, with the same display option.
            m_FrmImportValidation = New FrmGenericListDetails(actionSet, True, True)
            m_FrmImportValidation.FormDisplayOption = Me.FormDisplayOption

            m_FrmImportValidation.MdiParent = Me
            m_FrmImportValidation.LoadListAsync(Me.GuidFieldValue)
        End If
        ' Runs on every click, so later clicks only show the list already loaded.
        ShowSubForm(m_FrmImportValidation)
    End Sub


#End Region

#Region "Open Billing Run"

    Private Sub OpenBillingRun()
        Dim billingRunForm As New FrmBillingRunMain(Nothing, 0L, Nothing)
        ' Reads the BillingRunGUID field from the details form and converts it to a Guid for the
        ' new window.
        Dim billingRunGuid As Guid = GuidHelper.ObjectToGuid(m_frmDetails(Global.Unique.CAIRS.Common.Schema.BillingPeriodInvoice.Fields.BillingRunGUID.ToString(), True, False))
        billingRunForm.ShowForm(billingRunGuid)
    End Sub

#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmVendorInvoiceBilledDetail
    End Function

    ''' <summary>
    ''' The ViewValidation and OpenBillingRun keys equal their button captions.
    ''' </summary>
    Private Class CustomKeys

        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewValidation As String = "Invoice Validation"
        Public Const OpenBillingRun As String = "Open Billing Run"

    End Class
End Class
