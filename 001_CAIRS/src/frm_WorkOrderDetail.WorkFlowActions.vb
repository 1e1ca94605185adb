Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Linq
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.WO
Imports Unique.CAIRS.WO.Helper
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Framework.Security
Imports Unique.CAIRS.Common.Schema.Document
Imports Unique.Framework.SystemSetting
Imports Unique.CAIRS.Common.Schema.View.Switch
Imports Unique.CAIRS.Common.Schema.Switchinfo
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Obtain action for work order distribution button.  
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DetermineWorkOrderButtonAction() As String
        'btnWorkOrder.Tag contains the action for the button
        Dim buttonAction = CtlWorkOrderInfo1?.btnWorkOrder?.Tag?.ToString
        ' An empty action matches no case in btnWorkOrder_Click, so the click does nothing.
        If String.IsNullOrEmpty(buttonAction) Then Return String.Empty
        Return buttonAction
    End Function

    ''' <summary>
    ''' set the text and action of the work order distribution button
    ''' </summary>
    ''' <param name="buttonStates"></param>
    ''' <remarks></remarks>
    Private Sub SetButtonState(ByVal buttonStates As btnStates)
        CtlWorkOrderInfo1.btnWorkOrder.ImageSize = New Size(32, 32)
        Select Case buttonStates
            Case btnStates.close
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.Work_Center_24
                CtlWorkOrderInfo1.btnWorkOrder.Text = "Complete Work Center"
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = True
                CtlWorkOrderInfo1.btnWorkOrder.Tag = btnStates.close.ToString
            Case btnStates.create
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.Order_32
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Create New Trouble"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Create New Order"
                End If
                CtlWorkOrderInfo1.btnWorkOrder.Tag = btnStates.create.ToString
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = True
            Case btnStates.starting
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.Order_Log_32
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Starting New Trouble"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Starting New Work Order"
                End If
                ' Tag is left unchanged in this state. The button is disabled, so the old action
                ' cannot be triggered by a click.
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = False
            Case btnStates.finish
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.Order_32
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Complete Trouble"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Complete Work Order"
                End If
                CtlWorkOrderInfo1.btnWorkOrder.Tag = btnStates.finish.ToString
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = True
            Case btnStates.hold
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.orders_on_hold_folder_24
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Trouble Is On Hold"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Work Order Is On Hold"
                End If
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = False
            Case btnStates.complete
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.orders_on_hold_folder_24
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Reopen Trouble"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Reopen Work Order"
                End If
                CtlWorkOrderInfo1.btnWorkOrder.Enabled = True
                ' Complete and cancelled both set the reopen tag, so the click handler needs only
                ' one reopen case.
                CtlWorkOrderInfo1.btnWorkOrder.Tag = btnStates.reopen.ToString
            Case btnStates.cancelled
                CtlWorkOrderInfo1.btnWorkOrder.Appearance.Image = My.Resources.Images.orders_on_hold_folder_24
                If m_parentForm.IsTroubleTicket = True Then
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Reopen Trouble"
                Else
                    CtlWorkOrderInfo1.btnWorkOrder.Text = "Reopen Work Order"
                End If

                CtlWorkOrderInfo1.btnWorkOrder.Enabled = True
                CtlWorkOrderInfo1.btnWorkOrder.Tag = btnStates.reopen.ToString
        End Select
        CtlWorkOrderInfo1.btnWorkOrder.Refresh()
    End Sub

    ''' <summary>
    ''' Save to Database
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveWorkOrder(Optional saveActionKey As String = Nothing) As Boolean
        If m_WorkOrder Is Nothing Then
            Dim entity = If(m_parentForm.IsTroubleTicket, "trouble", "order")
            DisplayMessage.ShowMessage(Me, "The " & entity & " has not been created yet and cannot be saved.", "Save Failed", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Return False
        End If
        Try
            If m_WorkOrderHeaderIsDirty Or CtlWorkOrderInfo1.ControlIsDirty Then
                ' A failed header update stops the save before the grids or the work order are
                ' written.
                If UpdateWorkOrderHeader(saveActionKey) = False Then Return False
            End If

            ' UpdateData commits any cell edit still in progress into the grid's data source.
            ' Without it, m_WorkOrder.Save below would miss the value the user is typing.
            For Each wcFieldControl In Me.GetWorkCenterFieldControlFromPanel()
                wcFieldControl.UGrid.UpdateData()
            Next

            '' Save the work order info 
            m_WorkOrder.Save(Nothing)

            ' The work order is already saved by this point, so False here means only equipment
            ' and services failed.
            If SaveEquipmentAndServices() = False Then Return False

            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
        ' Reached only after an exception, because every success path returns before it, so notes
        ' are reloaded only when the save fails.
        LoadOrderNotes()
        Return False
    End Function

    ''' <summary>
    ''' Saves the equipment and services user control
    ''' </summary>
    Private Function SaveEquipmentAndServices() As Boolean
        ' Nothing to save if there are no changes
        If Not cntEquipmentAndServices.HasChanges Then Return True

        ' Save the control
        Return cntEquipmentAndServices.SaveData()
    End Function

    ''' <summary>
    ''' When a control is activated then this subroutine will update the display by activating the component for that active work center.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUpComponents()
        ' Every component is switched off first, so only those of the active work center stay on.
        DeActivateComponents()
        If m_WorkOrder.CurrentWOStatus = WorkOrderMain.CurrentStatus.Started Then
            If m_WorkOrder.ActiveWorkCenter IsNot Nothing Then
                For Each DR As DataRow In m_WorkOrder.ActiveWorkCenter.DataElements.Rows
                    ' Matches the element type text "Component" exactly, including case.
                    If DR(WorkOrderDataField.Fields.dataElementType.ToString).ToString = "Component" Then
                        ActivateComponent(DR("Name").ToString)
                    End If
                Next
            End If
        End If

        ' Refresh the ribbon
        m_parentForm.RefreshRibbon(m_WorkOrder.CurrentWOStatus, m_switchType)
    End Sub

    ''' <summary>
    ''' added control to the tool bar to show the users the track they are on, and the track they are working on 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadWorkCenters()
        ' For cancelled or closed orders the menus are left as they were.
        If m_WorkOrder.CurrentWOStatus = WorkOrderMain.CurrentStatus.Cancelled OrElse m_WorkOrder.CurrentWOStatus = WorkOrderMain.CurrentStatus.Closed Then Exit Sub

        Dim cur As clsWorkCenter = m_WorkOrder.GetCurrentWorkCenter

        Dim menu As PopupMenuTool = CType(m_parentToolBar.Tools("AssignTo"), PopupMenuTool)
        ' AddWorkCenterUserPopupMenu does not clear the menu it adds to, so AssignTo is cleared
        ' here. Its enabled state is not reset, unlike the SendTo and SendBack lists.
        menu.Tools.Clear()
        AddWorkCenterUserPopupMenu(cur, menu, False)


        ' Future and previous work centers are split by m_CurrentTimeFrame, which
        ' SetActiveWorkCenter sets.
        Dim futureTC As List(Of clsWorkCenter) = m_WorkOrder.GetFutureWorkCenters(m_CurrentTimeFrame)

        menu = CType(m_parentToolBar.Tools("SendTo"), PopupMenuTool)
        AddWorkCenterUserPopupMenuList(futureTC, menu, False)

        Dim previousTc As List(Of clsWorkCenter) = m_WorkOrder.GetPreviousWorkCenters(m_CurrentTimeFrame)
        menu = CType(m_parentToolBar.Tools("SendBack"), PopupMenuTool)
        ' Only SendBack offers <Anyone> as a target user.
        AddWorkCenterUserPopupMenuList(previousTc, menu, True)
    End Sub

    ''' <summary>
    ''' Simple helper method to add any number of work centers under their corresponding user nodes in a toolbar popupmenutool.
    ''' </summary>
    ''' <param name="lstWorkCenter"></param>
    ''' <param name="popupMenu"></param>
    ''' <param name="includeAnyoneUser"></param>
    ''' <remarks></remarks>
    Private Sub AddWorkCenterUserPopupMenuList(ByVal lstWorkCenter As List(Of clsWorkCenter), ByVal popupMenu As PopupMenuTool, ByVal includeAnyoneUser As Boolean)
        popupMenu.Tools.Clear()
        ' Menus start disabled and are enabled only by AddWorkCenterUserPopupMenu when a work
        ' center has at least one authorized user.
        popupMenu.SharedProps.Enabled = False

        If lstWorkCenter.Any Then
            For Each workCenter In lstWorkCenter
                AddWorkCenterUserPopupMenu(workCenter, popupMenu, includeAnyoneUser)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Simple helper method to add a work center under its corresponding user nodes in a toolbar popupmenutool.
    ''' </summary>
    ''' <param name="workCenter"></param>
    ''' <param name="popupMenu"></param>
    ''' <param name="includeAnyoneUser"></param>
    ''' <remarks></remarks>
    Private Sub AddWorkCenterUserPopupMenu(ByVal workCenter As clsWorkCenter, ByVal popupMenu As PopupMenuTool, ByVal includeAnyoneUser As Boolean)
        If workCenter Is Nothing Then Exit Sub

        ' The "_wc" suffix keeps the submenu key apart from user button keys, which are bare GUID
        ' strings. Both kinds share the one key space of the toolbar manager.
        Dim wcKey As String = workCenter.ControlKeyGUID.ToString & "_wc"
        Dim wcName As String = "TF:" & workCenter.TimeFrame.ToString & " - " & workCenter.Name
        AddPopUpMenuToPopUpMenu(popupMenu, wcKey, wcName)

        ' The submenu is fetched from the manager's root collection by key, so there is one
        ' definition per work center. It is cleared so users from an earlier load are not kept.
        Dim wcMenu = CType(m_parentToolBar.Tools(wcKey), PopupMenuTool)
        wcMenu.Tools.Clear()
        Dim listUsers = workCenter.GetAuthorizedUsers()
        ' The parent menu is enabled only when real users exist; the <Anyone> entry alone does not
        ' enable it.
        If listUsers.Any Then popupMenu.SharedProps.Enabled = True
        ' Guid.Empty is the key for <Anyone> and is added ahead of the real users.
        If includeAnyoneUser Then AddChildrenToPopupMenu(wcMenu, Guid.Empty.ToString, "<Anyone>")
        For Each user In listUsers
            ' The button key is only the user GUID, so a user listed under several work centers
            ' uses one shared tool.
            AddChildrenToPopupMenu(wcMenu, user.GUID.ToString, user.DisplayName)
        Next
    End Sub


    ''' <summary>
    ''' Helper sub that adds another popupmenutool to another.
    ''' </summary>
    ''' <param name="popupMenu"></param>
    ''' <param name="key"></param>
    ''' <param name="caption"></param>
    ''' <remarks></remarks>
    Public Sub AddPopUpMenuToPopUpMenu(ByVal popupMenu As PopupMenuTool, ByVal key As String, ByVal caption As String)
        If popupMenu.Tools.Contains(key) Then Exit Sub

        Dim toolMain As New PopupMenuTool(key)
        ' A tool must exist in the manager's root Tools collection before AddTool can place an
        ' instance of it by key. It is added only once per key.
        If ToolBarMngrContainsKey(m_parentToolBar, key) = False Then _
        m_parentToolBar.Tools.Add(toolMain)
        Dim menu As PopupMenuTool = CType(popupMenu.Tools.AddTool(key), PopupMenuTool)
        ' SharedProps belong to the root tool, so this caption appears on every instance with this
        ' key.
        menu.SharedProps.Caption = caption
    End Sub

    ''' <summary>
    ''' Helper sub that adds a buttontool to a popupmenutool.
    ''' </summary>
    ''' <param name="popupMenu"></param>
    ''' <param name="key"></param>
    ''' <param name="caption"></param>
    ''' <remarks></remarks>
    Public Sub AddChildrenToPopupMenu(ByVal popupMenu As PopupMenuTool, ByVal key As String, ByVal caption As String)
        If popupMenu.Tools.Contains(key) Then Exit Sub

        Dim toolMain As New ButtonTool(key)
        If ToolBarMngrContainsKey(m_parentToolBar, key) = False Then _
        m_parentToolBar.Tools.Add(toolMain)
        Dim menu As ButtonTool = CType(popupMenu.Tools.AddTool(key), ButtonTool)
        ' As with the popup menus, this caption is shared by every instance of this key.
        menu.SharedProps.Caption = caption
    End Sub

    ''' <summary>
    ''' Determine if a tool by keyname is contained in the toolbar manager.
    ''' </summary>
    ''' <param name="toolBarMngr"></param>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ToolBarMngrContainsKey(ByVal toolBarMngr As UltraToolbarsManager, ByVal key As String) As Boolean
        Dim enumer As ToolEnumerator = toolBarMngr.Tools.GetEnumerator()
        While enumer.MoveNext
            Dim tool As ToolBase = enumer.Current
            ' The key comparison is ordinal and case-sensitive.
            If tool.Key = key Then Return True
        End While
        Return False
    End Function

    ''' <summary>
    ''' Starts the hold process which consists of:
    ''' 1. getting a reason from the user
    ''' 2. updating the orders current status
    ''' 3. logging the activity
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PutOnHold() As Boolean

        Dim viewWC As New WorkCenterView
        Dim PutOnHoldSuccess As Boolean = False
        Dim actionKey As String = String.Empty

        If m_WorkOrder.CurrentWOStatus = WorkOrderMain.CurrentStatus.Started Then
            'make sure user has privledge before going to the hold process
            If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("WorkOrderHold.UPDATE") = False Then
                DisplayMessage.Show("You do not have permission to put work orders on hold.  (WorkOrderHold.UPDATE permission)")
                Return False
            End If
            'work order is not on hold, place it on hold
            Using getReasonForm As New frmReplyBox

                getReasonForm.FormCaption = "Hold Work Order"
                getReasonForm.DisplayMsg = "Why is this work order going on hold?"
                getReasonForm.ResponseRequired = True
                getReasonForm.RequiredMsg = "Please supply reason for hold."

                Dim retCode As DialogResult = New DialogResult
                retCode = getReasonForm.ShowDialog

                If retCode = Windows.Forms.DialogResult.OK Then
                    Dim Lguid As Guid = m_WorkOrder.WorkOrderGUID
                    ' The status is changed before the activity is logged, and both happen before
                    ' the save below.
                    m_WorkOrder.SetWorkOrderStatus(Lguid, WorkOrderMain.CurrentStatus.OnHold)
                    m_WorkOrder.LogWorkOrderActivity(" Workorder put on Hold. " & vbCrLf & getReasonForm.InputText, DTO.Table.WorkOrderActivity.LogSource.System)
                    PutOnHoldSuccess = True
                    ' Only putting an order on hold passes an action key; a release saves with an
                    ' empty key.
                    actionKey = "WorkOrderHold.UPDATE"
                ElseIf retCode = Windows.Forms.DialogResult.Cancel Then
                    Return PutOnHoldSuccess
                End If
            End Using
        ElseIf m_WorkOrder.CurrentWOStatus = WorkOrderMain.CurrentStatus.OnHold Then
            'make sure user has privledge before going to the hold process
            If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("WorkOrderHold.UPDATE") = False Then
                DisplayMessage.Show("You do not have permission to release a work order from hold.  (WorkOrderHold.UPDATE permission)")
                Return False
            End If
            Using frpOptionalMsg As New frmReplyBox
                'work order is on hold, take it off of hold
                frpOptionalMsg.FormCaption = "Activate Work Order"
                frpOptionalMsg.DisplayMsg = "Optional message about this action."
                frpOptionalMsg.ResponseRequired = False

                Dim retCode As DialogResult = New DialogResult
                retCode = frpOptionalMsg.ShowDialog

                If retCode = Windows.Forms.DialogResult.OK Then
                    Dim Lguid As Guid = m_WorkOrder.WorkOrderGUID
                    m_WorkOrder.SetWorkOrderStatus(Lguid, WorkOrderMain.CurrentStatus.Started)
                    m_WorkOrder.LogWorkOrderActivity(" Workorder removed from Hold. " & vbCrLf & frpOptionalMsg.InputText, DTO.Table.WorkOrderActivity.LogSource.System)
                    PutOnHoldSuccess = True
                ElseIf retCode = Windows.Forms.DialogResult.Cancel Then
                    Return PutOnHoldSuccess
                End If
            End Using
        End If

        'since we made it here, we need to save header and work area changes
        SaveWorkOrder(actionKey)

        ' Reflects only whether the status changed; the result of SaveWorkOrder is not included.
        Return PutOnHoldSuccess

    End Function

    ''' <summary>
    ''' direct work order to work center they specify
    ''' </summary>
    ''' <param name="userGUID"></param>
    ''' <param name="userName"></param>
    ''' <param name="targetWorkCenterGUID"></param>
    ''' <param name="attnMsg"></param>
    ''' <remarks></remarks>
    Public Sub SendWorkOrderTo(ByVal userGUID As String, ByVal userName As String, ByVal targetWorkCenterGUID As String, ByVal attnMsg As String)
        m_WorkOrder.SetWorkCenterSendTo(userGUID, userName, targetWorkCenterGUID, attnMsg)
    End Sub

    ''' <summary>
    ''' Starts the cancel process
    ''' 1. gets confirmation
    ''' 2. gets user input 
    ''' 3. response and user flow back to main screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CancelWorkOrder()
        'We need check privileges before we cancel the work order
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("WorkOrderCancel.UPDATE") = False Then
            DisplayMessage.Show("You do not have permission to cancel work orders.  (WorkOrderCancel.UPDATE permission)")
            Exit Sub
        End If

        Dim actionKey As String = String.Empty
        Using form As New frmReplyBox
            form.FormCaption = "Cancel"
            form.DisplayMsg = "Why are you cancelling this order?"
            form.ResponseRequired = True
            form.RequiredMsg = "You must enter a reason for cancelling this order."

            ' The order is cancelled only after a non-empty reason is given, because
            ' ResponseRequired is set.
            If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                m_WorkOrder.SetOrderAsCancelled()

                actionKey = "WorkOrderCancel.UPDATE"
                Dim CancelActivity As String = "Order Cancelled " & vbCrLf & form.InputText 'new line causes form fields to detach
                m_WorkOrder.LogWorkOrderActivity(CancelActivity, DTO.Table.WorkOrderActivity.LogSource.Troubleshooting)
                SaveWorkOrder(actionKey)
                ' The parent closes whether or not the save succeeded.
                m_parentForm.CloseParent()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' call to want to close the current work center and activate any optional work centers that have been selected.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ActivateOptionalWorkCenters()
        Dim WCView As New WorkCenterView

        If Not m_WorkOrder.ActiveWorkCenter Is Nothing Then

            If hasWorkCenterAccess(m_WorkOrder.ActiveWorkCenter) = True Then
                Dim WCGuid As Guid = m_WorkOrder.ActiveWorkCenter.ControlKeyGUID
                Dim WOGuid As Guid = m_WorkOrder.WorkOrderGUID
                Dim colNames As List(Of String) = m_WorkOrder.IsDataCompleteInWorkCenter(WCGuid)
                ' An empty list means every required field in the active work center is filled.
                ' Otherwise it holds the names of the missing fields.
                If colNames.Count = 0 Then
                    m_WorkOrder.SetWorkCenterStatus(WCGuid, WorkOrderMain.CurrentStatus.Closed)

                    'log the close of work center
                    Dim logActivity As String = "Work center: " & m_WorkOrder.ActiveWorkCenter.Name.ToString & " closed by " & Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserName
                    m_WorkOrder.LogWorkOrderActivity(logActivity, DTO.Table.WorkOrderActivity.LogSource.App)

                    ' When other updates remain, the form stays open for optional work centers to
                    ' be chosen. Otherwise the order is saved and the parent closed.
                    If m_WorkOrder.CheckForOtherUpdates(WCGuid) = True Then
                        'show the optional work centers that can be selected
                        SetUpForm()

                        'turn off the time span tool if it is still active from closing the work center
                        If m_WorkOrder.ActiveWorkCenter.RecordingTime = True Then
                            ' The flag is cleared, but the user is asked to stop the timer in the
                            ' form by hand.
                            m_WorkOrder.ActiveWorkCenter.RecordingTime = False
                            DisplayMessage.ShowMessage("Stop recording time (in form) for " & m_WorkOrder.ActiveWorkCenter.TitleText, MsgBoxStyle.OkOnly, Nothing)
                        End If

                        'save header and current work center info
                        SaveWorkOrder()
                    Else
                        SaveWorkOrder()
                        m_parentForm.CloseParent()
                    End If

                Else
                    ' With names {"A","B"}, Msg ends up as a blank line, then "A" and "B" on lines
                    ' of their own.
                    Dim Msg As String = vbCrLf
                    For Each Item In colNames
                        Msg = Msg & vbCrLf & Item
                    Next
                    DisplayMessage.ShowMessage("Not all required fields have been entered, please complete section or call for help:" & Msg, MsgBoxStyle.OkOnly, Nothing)
                End If
            Else
                DisplayMessage.ShowMessage("You do not have permission to access '" & m_WorkOrder.ActiveWorkCenter.Name & "' work center.", MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            ' Nothing is saved on this path.
            DisplayMessage.ShowMessage("There are no active work centers at this time.  The work order form will be closed with no changes.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' send the work order back to the work center listed
    ''' </summary>
    ''' <param name="WorkCenterName"></param>
    ''' <remarks></remarks>
    Public Sub MoveWorkOrderBack(ByVal WorkCenterName As String, ByVal WorkCenterGUID As String, Optional ByVal ResetWorkCenters As Boolean = False)

        ' On failure the exception reaches the caller, and nothing is logged or saved.
        If m_WorkOrder.SendWorkOrderBack(WorkCenterName, WorkCenterGUID, ResetWorkCenters) = False Then
            Throw New Exception("Can't send work order back, call support")
        End If

        m_WorkOrder.LogWorkOrderActivity("Order sent back to " & WorkCenterName, DTO.Table.WorkOrderActivity.LogSource.User)

        'save header and current work center info
        SaveWorkOrder()

        m_parentForm.CloseParent()

    End Sub


    ''' <summary>
    ''' activate the selected optio nal work centers 
    ''' </summary>
    ''' <param name="workCenterObj"></param>
    ''' <remarks></remarks>
    Public Sub ActivateOptionalWorkCenter(ByVal workCenterObj As clsWorkCenter)

        Dim wcName As String
        Dim wcTf As Integer

        wcName = workCenterObj.Name
        wcTf = workCenterObj.TimeFrame

        If m_WorkOrder.ActivateWorkCenter(wcName, wcTf) = False Then
            ' Thrown before logging, so a failed activation leaves no activity entry.
            Throw New Exception("Can't send work order back, call support")
        End If

        ' The added work center becomes active only when none is active or it has an earlier
        ' timeframe. With the active one at TF 3, adding TF 2 switches to it, while adding TF 5
        ' does not.
        If m_WorkOrder.ActiveWorkCenter Is Nothing OrElse workCenterObj.TimeFrame < m_WorkOrder.ActiveWorkCenter.TimeFrame Then
            m_WorkOrder.ActiveWorkCenter = workCenterObj
        End If

        m_WorkOrder.LogWorkOrderActivity("Optional Work Center Activated: " & wcName, DTO.Table.WorkOrderActivity.LogSource.User)

    End Sub

    ''' <summary>
    ''' switch button triggers this method to change the state of the work order from order to trouble or trouble to order
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SwitchTicketType()
        'sets header as dirty so when user saves changes will get saved as well
        If SetHeaderAsDirty() = False Then Exit Sub

        Dim HeaderView As New WorkOrderHeader
        ' The header table is expected to hold the order in row 0.
        Dim m_dtHeader As DataTable = m_dsWorkOrder.Tables(HeaderView.ViewName.ToString)

        ' Only the dataset flag is flipped. The parent form's IsTroubleTicket is not changed here.
        If m_parentForm.IsTroubleTicket = True Then
            m_dtHeader.Rows(0)(HeaderView.Fn(WorkOrderHeader.Fields.isTroubleTicket)) = False
        Else
            m_dtHeader.Rows(0)(HeaderView.Fn(WorkOrderHeader.Fields.isTroubleTicket)) = True
        End If


    End Sub

    ''' <summary>
    ''' display the optional work centers that can be activated
    ''' </summary>
    ''' <remarks></remarks>
    Public Function SetOptionalWorkCenters() As Boolean

        Dim wcList As List(Of clsWorkCenter)
        Dim ctlOptional As New ctlOptionalWorkCenters(Me, m_dsWorkOrder, m_WorkOrder.WorkCenterList)

        'has to be run to refresh the list of items checked
        ctlOptional.MakeSelections()

        wcList = ctlOptional.GetSelections

        ' With no selection nothing is activated, and the work center display is not rebuilt.
        If wcList Is Nothing OrElse wcList.Count = 0 Then
            'no optional tracks are selected 
            Return False
        End If


        For Each item In wcList
            ActivateOptionalWorkCenter(item)
        Next

        ' The display is rebuilt once, after all selected work centers are activated.
        SetupWorkCenters()
        Return True
    End Function

    ''' <summary>
    ''' set waht work center should be allowed to update first
    ''' </summary>
    ''' <param name="activeWorkCenter"></param>
    ''' <remarks></remarks>
    Public Sub SetActiveWorkCenter(ByVal activeWorkCenter As clsWorkCenter)
        ' Runs before the status check, so a completed or inactive work center leaves no work
        ' center marked active.
        MakeallWorkCentersNotActive()

        'set work center to active only if it is a work order/trouble ticket or started work center, otherwise user is trying to access optional work center that is already completed or not active yet

        If activeWorkCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Started Or activeWorkCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Future Or activeWorkCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Active Then

            'save the next active work center timeframe
            m_CurrentTimeFrame = activeWorkCenter.TimeFrame

            ' m_CurrentTimeFrame is already updated even if the user lacks access. The send menus
            ' below are then still built around that timeframe.
            If hasWorkCenterAccess(activeWorkCenter) = True Then
                m_WorkOrder.ActiveWorkCenter = activeWorkCenter
                ' A Future or Active work center is promoted to Started once the user opens it.
                activeWorkCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Started
                activeWorkCenter.IsActive = True
                If activeWorkCenter.SendTo IsNot Nothing Then activeWorkCenter.UserAttention = activeWorkCenter.SendTo.DisplayName Else activeWorkCenter.UserAttention = String.Empty
                ' Update the work center display to show the current status
                SetupWorkCenters()
                ' Setup the components for the active work center
                SetUpComponents()
            End If

            'load the work center the user can send the work center to
            LoadWorkCenters()
        End If
    End Sub

    ''' <summary>
    ''' activate the work center in the list that is passed in
    ''' whenever this code is called the list of work centers is refreshed as well
    ''' </summary>
    ''' <param name="wcGUID"></param>
    ''' <remarks></remarks>
    Public Sub ActivateWorkCenter(ByVal wcGUID As String)

        For Each item As clsWorkCenter In m_WorkOrder.WorkCenterList

            ' New Guid throws a FormatException when wcGUID is not a GUID string. The loop keeps
            ' going after a match and reruns FindFirstOpenWorkCenter for every match.
            If item.ControlKeyGUID = New Guid(wcGUID) Then
                ' Clearing IsOptional lets a Future work center pass the filter in
                ' FindFirstOpenWorkCenter.
                item.IsOptional = False
                ActivateOptionalWorkCenter(item)

                FindFirstOpenWorkCenter()

            End If

        Next

    End Sub

    ''' <summary>
    ''' can pass a boolean to reset all the viewer controls to their initial state
    ''' boolean not used at this time
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindFirstOpenWorkCenter()

        ' Access is settled before the first open work center is chosen.
        ControlWorkCenterAccess()

        Dim Tf As Integer = -1

        For Each workCenter As clsWorkCenter In m_WorkOrder.WorkCenterList

            ' AndAlso binds tighter than Or, so the IsOptional test applies only to the Future
            ' status; a Started or Active work center qualifies even when it is optional.
            If workCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Started Or workCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Active Or workCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Future AndAlso workCenter.IsOptional = False Then

                ' Tf = -1 means no work center has been activated yet, so only the first
                ' qualifying entry in list order becomes active. This holds only while no work
                ' center has a TimeFrame of -1.
                If Tf = -1 Then
                    'only activate the first workcenter
                    SetActiveWorkCenter(workCenter)
                    Tf = workCenter.TimeFrame
                End If

                ' Later entries sharing the first one's timeframe keep their status; only those
                ' with a greater timeframe are pushed to Future.
                If workCenter.TimeFrame > Tf Then
                    'set all the work centers afterwards to Future if they are not optional
                    workCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Future
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' make all work centers not active
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeallWorkCentersNotActive()

        For Each item As clsWorkCenter In m_WorkOrder.WorkCenterList
            item.IsActive = False
        Next

    End Sub


    ''' <summary>
    ''' Click event for all primary button functions
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnWorkOrder_Click(sender As Object, e As EventArgs) Handles CtlWorkOrderInfo1.BtnWorkOrderClick
        Try

            'this function whenver called should cause the the due date confirm form to pop up at this time and user must confirm due date is correct and therefore a change to it after this point is invalid

            If isDueDateValid() = False Then Exit Sub

            Dim action As String = DetermineWorkOrderButtonAction()
            Select Case action
                Case btnStates.close.ToString
                    ActivateOptionalWorkCenters()
                Case btnStates.create.ToString
                    CreateWorkOrder()
                Case btnStates.finish.ToString
                    ' Closes the order, saves it, then closes the form. The save result is not
                    ' checked.
                    m_WorkOrder.CloseWorkOrder(m_WorkOrderGUID, WorkOrderMain.CurrentStatus.Closed)
                    SaveWorkOrder()
                    m_parentForm.closeForm()
                Case btnStates.reopen.ToString
                    ' The menus are rebuilt before InitForm reloads the form.
                    m_WorkOrder.ReopenWorkOrder()
                    LoadWorkCenters()
                    InitForm()
            End Select

        Catch ex As Exception
            ' The error form is shown without an owner window.
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub
    ''' <summary>
    ''' determine if user has permission to view work center
    ''' return boolean
    ''' </summary>
    ''' <param name="workCenter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function hasWorkCenterAccess(ByVal workCenter As clsWorkCenter) As Boolean
        ' Checks WorkCenterGUID against the set of work centers the user may access, not the
        ' per-order ControlKeyGUID. m_workCenter must be filled before any call.
        Return m_workCenter.Contains(workCenter.WorkCenterGUID)
    End Function

End Class
