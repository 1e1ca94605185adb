' Hosts the work flow edit screen, with ribbon buttons that expand or collapse the work flow tree
' on its details form. CreateDetailsForm builds a FrmWorkFlowDetail and keeps it in frmDetails,
' and every custom action then works on that reference. ManageCustomActions sends clicks on known
' keys to these helpers and leaves the rest to the base form. RelatedActions sets up the security
' group for the work flow and its custom fields.
Imports Unique.CAIRS

Public Class FrmWorkFlowMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' ExpandTree and CollapseTree must match the literal tool keys added in GetSettings, or those
    ''' clicks go to the base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const CustomFields As String = "CustomFields"
        Public Const ExpandTree As String = "ExpandTree"
        Public Const CollapseTree As String = "CollapseTree"
    End Class

    Private m_customFields As FrmCustomFieldDetails
    Private m_frmDetails As FrmWorkFlowDetail
    Private frmDetails As FrmWorkFlowDetail

#Region "Initialization"

    ''' <summary>
    ''' displayOption and deleteFunction are passed unchanged to the base form and to the ribbon
    ''' settings.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Common.Actions.WorkFlow, GetSettings(displayOption), deleteFunction)
        Me.InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        ' displayOption becomes the second ToolHelper argument; the commanding officer form passes
        ' 0 in the same position.
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Work Flow", displayOption)
        settings.BeginNewGroup()
        settings.AddStateButtonTool("ExpandTree", "Expand Work Flow", My.Resources.Images.Expand_Down_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Expand Work Flow Display", "StaySelected", False)
        settings.AddStateButtonTool("CollapseTree", "Collapse Work Flow", My.Resources.Images.Collapse_Up_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Collapse Work Flow Display", "StaySelected", False)

        settings.FinishNewGroup("Actions", "Actions", False)
        Return settings
    End Function
#End Region

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                Me.ShowWorkFlowSetup()
            Case CustomKeys.ExpandTree
                Me.ExpandWorkFlowTree()
            Case CustomKeys.CollapseTree
                Me.CollapseWorkFlowTree()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    Private Function ShowWorkFlowSetup() As Boolean
        Me.ShowSubForm(Me.frmDetails)
    End Function

    ''' <summary>
    ''' This and CollapseWorkFlowTree assume CreateDetailsForm has already set frmDetails, because
    ''' they call it directly.
    ''' </summary>
    Private Function ExpandWorkFlowTree() As Boolean
        Me.frmDetails.ExpandTree()
        Return True
    End Function
    Private Function CollapseWorkFlowTree() As Boolean
        Me.frmDetails.CollapseTree()
        Return True
    End Function

    ''' <summary>
    ''' This will create the details form and add it to our list.
    ''' </summary>
    ''' <returns>Details form</returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The reference is stored before the base post-creation step, so the tree actions can
        ' reach the details form later.
        Me.frmDetails = New FrmWorkFlowDetail
        Return Me.CreateDetailsForm_AfterFormCreated(frmDetails)
    End Function

    ''' <summary>
    ''' This is the action set which is used when the work flow controls.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RelatedActions() As Common.Actions.ActionSecurityGroup
        Dim related As New Common.Actions.ActionSecurityGroup(New Common.Actions.WorkFlowMain)
        ' The custom field actions are secured together with the main work flow actions under the
        ' label "Work Flow Fields".
        related.AddActionClass(New Common.Actions.WorkFlowCustomField, "Work Flow Fields")
        Return related
    End Function

End Class
