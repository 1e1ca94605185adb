' Opens an edit window for the call records of one extension, site and year-month that have no
' matching account, and lets the user add sets, cell phones or work orders from its toolbar.
' ShowForm stores the four filter values in fields before calling the base ShowForm, and
' CreateDetailsForm hands those fields to the new details form, so they must be set first. The
' three add buttons built in GetSettings are routed by ManageCustomActions to their add forms.
' Only a saved set calls back here, which makes the details form reload its sets.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmMissingUnbilledCallRecordAccountMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys shared by the buttons made in GetSettings and the cases in ManageCustomActions;
    ''' both must use the same text for a click to reach its handler. ViewDetailsItem works out to
    ''' "ViewDetails.ShowItem".
    ''' </summary>
    Private Class CustomKeys

        Public Const ViewDetails As String = "ViewDetails"

        Public Const NewSet As String = "New Set"
        Public Const NewCellPhone As String = "New Cell Phone"
        Public Const NewWorkOrder As String = "New Work Order"

        Public Const ViewDetailsItem As String = ViewDetails & ".ShowItem"

    End Class

#Region "Constructor"

    Public Sub New()
        ' GetSettings is Shared because it runs as an argument to MyBase.New, before any instance
        ' member can be used.
        MyBase.New(Nothing, New ControlUtilities.Generic.UniqueActionSet(New Common.Actions.ActiveCalls(), "Matching Account Record"), GetSettings(), Nothing)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim p As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Rejected Call Records Detail", 0)

        ' Hides the base save-and-new, refresh and delete tools, so the only added tools are the
        ' three grouped under "Add Record".
        p.HideDefaultSaveAndNewAction = True
        p.HideRefreshAction = True
        p.HideDefaultDeleteAction = True
        p.BeginNewGroup()
        p.AddButtonTool(CustomKeys.NewSet, "Add New Set", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, _
                        False, Nothing, False, True, -1)
        p.AddButtonTool(CustomKeys.NewCellPhone, "Add New Cell Phone", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, _
                        False, Nothing, False, True, -1)
        p.AddButtonTool(CustomKeys.NewWorkOrder, "Start New Work Order", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, _
                        False, Nothing, False, True, -1)
        p.FinishNewGroup("Add Record", "Add Record", False)

        Return p
    End Function

#End Region

#Region "Properties"

    Private m_Extension As String
    Private m_SiteGUID As Guid
    Private m_YearMonth As String
    Private m_ImportedCallsOnly As Boolean


#End Region

    Public Sub ShowForm(ByVal p_extension As String, _
                        ByVal p_siteGUID As Guid, _
                        ByVal p_yearMonth As String, _
                        ByVal p_importedCallsOnly As Boolean)
        ' These fields are read later by CreateDetailsForm, so they are filled before the base
        ' form is shown; Guid.Empty is passed because no single record key identifies what is
        ' shown.
        m_Extension = p_extension
        m_SiteGUID = p_siteGUID
        m_YearMonth = p_yearMonth
        m_ImportedCallsOnly = p_importedCallsOnly
        MyBase.ShowForm(Guid.Empty)
    End Sub

    Private m_frmCallAccountDetail As FrmMissingUnbilledCallRecordAccountDetails
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Kept in a field so CallBack_SetSaved can reload sets on this same details instance.
        m_frmCallAccountDetail = New FrmMissingUnbilledCallRecordAccountDetails()
        m_frmCallAccountDetail.UpdateExtensionDetailInfo(m_Extension, m_SiteGUID, m_YearMonth, m_ImportedCallsOnly)
        Return m_frmCallAccountDetail
    End Function


    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Any key not listed here goes to the base handler, which still serves the standard tools.
        Select Case e.Tool.Key
            Case CustomKeys.NewSet
                ShowNewSet()

            Case CustomKeys.NewCellPhone
                ShowNewCellPhone()
            Case CustomKeys.NewWorkOrder
                ShowNewWorkOrder()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ShowNewSet()
        Dim p As New FrmSetManagementList.EditRecordHelper()

        ' The callback lets the details form pick up the new set once it is saved; cell phone and
        ' work order forms get no such callback.
        p.ShowAddNewForm(AddressOf Me.CallBack_SetSaved)
    End Sub
    Private Sub CallBack_SetSaved()
        m_frmCallAccountDetail.LoadSets()
    End Sub
    Private Sub ShowNewWorkOrder()
        Dim p As FrmGenericEditMain = New FrmParent_WorkOrderMain(Nothing, False, Nothing)

        p.ShowAddNewForm()
    End Sub

    Private Sub ShowNewCellPhone()
        Dim p As New FrmCellPhoneMain(Nothing, 0, Nothing)

        p.ShowAddNewForm()
    End Sub

    Private Shared m_actionSection As Common.Actions.ActiveCalls
    Private Shared Function GetActionSet() As ControlUtilities.Generic.UniqueActionSet
        m_actionSection = New Common.Actions.ActiveCalls()
        Return New ControlUtilities.Generic.UniqueActionSet(m_actionSection, "Rejected Numbers")
    End Function
End Class
