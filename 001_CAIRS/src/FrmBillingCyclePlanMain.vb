' Main window for editing billing cycle plans, built on the generic edit form with an extra ribbon
' group of fiscal-year actions. GetSettings builds the toolbar before the base constructor runs.
' ManageCustomActions sends clicks on the new buttons to the detail form and passes every other
' tool to the base handler. CreateListForm creates that detail form and keeps it in m_frmDetail,
' and the custom actions depend on that call having happened first.
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common

Public Class FrmBillingCyclePlanMain

    Private Class CustomKeys
        Public Const ActionGroup As String = "Actions"
        Public Const SetToOctober1FiscalYear As String = "Set to October 1st Fiscal Year"
        Public Const SetToJanuary1FiscalYear As String = "Set to January 1st Fiscal Year"
        Public Const SetFiscalYearBasedOnFirstStartDate As String = "Set Fiscal Year with First Start Month and Day"

    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Schema.BillingAccount.Account_Type, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, GetSettings(displayOption), New UniqueActionSet(New Actions.BillingCyclePlan(), Nothing))
        InitializeComponent()
        m_accountType = displayOption
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument list, where instance members
    ''' cannot yet be used.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper = New ControlUtilities.UltraToolbar.ToolHelper("Billing Cycle Plan", displayOption)

        With helper
            .BeginNewGroup()
            ' Each button's key and caption are the same constant, so renaming one changes both
            ' the label and the routing in ManageCustomActions.
            .AddButtonTool(CustomKeys.SetToOctober1FiscalYear, CustomKeys.SetToOctober1FiscalYear,
                           My.Resources.Images.Bill_Setup_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.SetToJanuary1FiscalYear, CustomKeys.SetToJanuary1FiscalYear,
                           My.Resources.Images.Bill_Setup_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.SetFiscalYearBasedOnFirstStartDate, CustomKeys.SetFiscalYearBasedOnFirstStartDate,
                           My.Resources.Images.Bill_Setup_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .FinishNewGroup(CustomKeys.ActionGroup, CustomKeys.ActionGroup, False)
        End With

        Return helper
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.SetToOctober1FiscalYear
                ' Year 2010 matches the base year that CyclePlanDateItem.GetYear gives the first
                ' item's start.
                m_frmDetail.SetDateRangesToNewFiscalYear(New Date(2010, 10, 1))

            Case CustomKeys.SetToJanuary1FiscalYear
                m_frmDetail.SetDateRangesToNewFiscalYear(New Date(2010, 1, 1))

            Case CustomKeys.SetFiscalYearBasedOnFirstStartDate
                m_frmDetail.SetDateRangesToNewFiscalYearBasedOnFirstItem()

            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

    Protected Overrides Function CreateListForm(p_actionSet As UniqueActionSet) As FrmGenericListDetails
        m_frmDetail = New FrmBillingCyclePlanDetail(m_accountType)
        Return m_frmDetail
    End Function

    Private m_accountType As Schema.BillingAccount.Account_Type
    Private m_frmDetail As FrmBillingCyclePlanDetail

End Class
