''' <summary>
''' Edit form for a general task that adds ribbon tools to show the task's details and to open a new
''' work order or trouble ticket from it. GetSettings builds the toolbar before the base constructor
''' runs. ManageCustomActions handles the custom tool keys and passes all other keys to the base.
''' OpenNewWorkOrder asks the controller for transfer data for the current record; if it gets none,
''' the user chooses between a blank order and cancelling. The details pane is a
''' FrmGeneralTaskDetail built from WorkOrderInfo.
''' </summary>
Public Class frmGeneralTaskMain
    Inherits FrmGenericEditMain

    Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, Optional deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.GeneralTask, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The same constants name the tools in GetSettings and are matched in ManageCustomActions, so
    ''' a key changed in one place only must still match in the other. ViewDetailsItem works out to
    ''' "ViewDetails.ShowItem" and is handled like ViewDetails.
    ''' </summary>
    Private Shadows Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = ViewDetails & ".ShowItem"
        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"
    End Class

    ''' <summary>
    ''' The "Show" group holds a state button for details and a popup with the two new-order items;
    ''' the file attachments group is added after it.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("General Task", displayOption)
        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Task_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        Dim relatedMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = helper.AddPopupMenuTool(CustomKeys.RelatedTandO, "Orders and Troubles", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Default)
        helper.AddToolToPopupMenu(relatedMenu, CustomKeys.OpenNewWorkOrder, "Open New Work Order", Nothing, Nothing)
        helper.AddToolToPopupMenu(relatedMenu, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket", Nothing, Nothing)
        helper.FinishNewGroup("Show", "Show", False)
        AddFileAttachmentsGroup(helper, New Unique.CAIRS.Common.Actions.GeneralTask)

        Return helper
    End Function

    ''' <summary>
    ''' Both ViewDetails keys show the details; the trouble key opens the new form with isTrouble
    ''' True and the work order key with False.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case CustomKeys.OpenNewTroubleOrder
                OpenNewWorkOrder(True)
            Case CustomKeys.OpenNewWorkOrder
                OpenNewWorkOrder(False)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub OpenNewWorkOrder(isTrouble As Boolean)
        ' The controller receives the current record's GUID and puts its result in the same state
        ' object under "DataSet"; only the first table is read.
        Dim state As New Unique.Utilities.ModelState("GeneralTask.LIST.OpenNewWorkOrder")
        state.HashTable("GUID") = m_detailRecordGUID
        WinController.TransferControl(state)
        Dim TransferDataSet As DataSet = CType(state.HashTable("DataSet"), DataSet)
        Dim TransferDataTable As DataTable = TransferDataSet.Tables(0)
        Dim dataComponents As FrmParent_WorkOrderMain.BuildWoFromOutside
        ' With no rows there is nothing to prefill. For example, with isTrouble True the prompt
        ' names "Trouble Ticket" in its text and title. Yes opens a blank form, and No returns
        ' without opening anything.
        If TransferDataTable.Rows.Count < 1 Then
            Dim whichIsMissing As String
            If isTrouble Then
                whichIsMissing = "Trouble Ticket"
            Else
                whichIsMissing = "Work Order"
            End If
            If MessageBox.Show(String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {1}?",
                                          whichIsMissing, whichIsMissing),
                                          String.Format("{0}", whichIsMissing),
                                          MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                dataComponents = Nothing
            Else
                Exit Sub
            End If
        Else
            ' With rows present, the table is wrapped as General component data and tagged with
            ' the source task's GUID.
            dataComponents = New FrmParent_WorkOrderMain.BuildWoFromOutside(TransferDataTable, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.General)
            dataComponents.recGuid = m_detailRecordGUID
        End If
        ' No callback is given and Guid.Empty is passed, so the form opens as a new record, not an
        ' existing one.
        Dim form As New FrmParent_WorkOrderMain(Nothing, isTrouble, dataComponents)
        form.ShowForm(Guid.Empty)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmGeneralTaskDetail(WorkOrderInfo)
    End Function
End Class
