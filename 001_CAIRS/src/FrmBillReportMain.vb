' Displays an existing bill in an MDI host whose ribbon has three toggle buttons: the general
' details, the equipment and service charges, and the call charges. GetSettings builds that ribbon
' group and hides the refresh, delete and save actions. ManageCustomActions receives the clicks,
' sends the three keys to their view methods and passes any other key to the base class. The call
' charges form is loaded for the GUID of the record on the details form and is kept in a field for
' reuse.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions


''' -----------------------------------------------------------------------------
''' <summary>
''' Bill format - This form is used to merely display an existing bill.
''' </summary>
''' <remarks>
''' The "EditMain" is used to display records and has a details form which is linked to
''' this form -- this happens as the details form comes to the top of the stack, the 
''' default will display any record.
''' </remarks>
''' -----------------------------------------------------------------------------

Public Class FrmBillReportMain
    Inherits FrmGenericEditMain

    Sub New(ByVal p_callBack As CallBack, ByVal displayOption As Long)
        ' A BillExecution action set backs the form, and displayOption shapes the ribbon through
        ' GetSettings.
        MyBase.New(p_callBack, New BillExecution, GetSettings(displayOption), Nothing)
        InitializeComponent()
    End Sub

    Private Sub New()
        MyBase.New(Nothing, New ActionSetBase, Nothing, Nothing)
        InitializeComponent()
    End Sub


    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tools As New ControlUtilities.UltraToolbar.ToolHelper("Billing Report", displayOption)
        tools.BeginNewGroup()
        tools.AddStateButtonTool("ViewDetails", "General", My.Resources.Images.Accounts_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool("ViewEquipAndServices", "Equipment and Service Charges", My.Resources.Images.E_S_Combined_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool("ViewCalls", "Call Charges", My.Resources.Images.dial_plan_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.FinishNewGroup("Show", "Show", False)

        tools.HideRefreshAction = True
        tools.HideDefaultDeleteAction = True
        tools.HideDefaultSaveAndCloseAction = True
        tools.HideDefaultSaveAndNewAction = True

        Return tools
    End Function

    ''' <summary>
    ''' These keys must match the keys given to AddStateButtonTool in GetSettings; otherwise a click
    ''' falls through to the base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewEquipAndServices As String = "ViewEquipAndServices"
        Public Const ViewCalls As String = "ViewCalls"
    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Dim toolKey As String = e.Tool.Key
        Select Case toolKey
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewCalls
                ShowCalls()
            Case CustomKeys.ViewEquipAndServices
                ShowEquipAndServices()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Dim m_frmEquipAndServices As FrmBillReportEquipAndService
    Private Sub ShowEquipAndServices()
        CreateAndShowSubForm(m_frmEquipAndServices)
    End Sub

    Dim m_frmCalls As FrmBillReportCalls
    Private Sub ShowCalls()
        ' The form is built only on the first click; later clicks reuse the same instance without
        ' loading it again.
        If m_frmCalls Is Nothing Then
            ' Create the new form.
            m_frmCalls = New FrmBillReportCalls
            m_frmCalls.FormDisplayOption = FormDisplayOption
            m_frmCalls.MdiParent = Me
            ' Calls are loaded for the record currently held by the details form, keyed by its
            ' GUID field value.
            If Not m_frmCalls.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmCalls.Dispose()
                ' The field is cleared after disposing, so the next click builds and loads a fresh
                ' form instead of showing a disposed one.
                m_frmCalls = Nothing
                ShowDetailsAltFormFailed()
                Return
            End If
        End If
        ShowSubForm(m_frmCalls)
    End Sub

End Class
