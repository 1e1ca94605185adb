Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.WPF
Imports Unique.DTO.Table.Migration
Imports Unique.DTO.Table.Switch
Imports Unique.DTO.Table.WorkPackage
Imports Unique.Utilities
Imports System.ComponentModel

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

#Region " VARIABLES "

#End Region

#Region " Class Level Variables "

    ' Handles all the dropdowns dependency management and actions at the workOrder amc

    ' holds the current timeFrame to display.  This allows the form to only show one
    ' timeframe at a time based on the location of the 'clicked' work center

    ' Holds a range of colors to rotate the background of the work centers

#End Region

#Region " EQUIPMENTANDSERVICES "
    Private Sub LoadRelatedRecords_ProcessByType_DoRow(ByVal dr As DataRow, ByVal actionKeySelect As String, ByVal componentString As String, ByVal displayModelState As Unique.Utilities.ModelState)
        ' Stays 0 unless componentString is "SetDevices".
        Dim devicesNumberFromDirLine As Byte
        If componentString = "SetDevices" Then
            'resolve for devices due to splitting of EI and devices in WPF
            devicesNumberFromDirLine = Me.LoadRelatedRecords_GetButtonNumberFromDirLine(dr)
        End If

        Dim schema As New Common.Schema.View.WorkOrderCompLastActionView
        Dim workOrderCompGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(dr(schema.Fn(Common.Schema.View.WorkOrderCompLastActionView.Fields.RecordGUID)))

        'retrieves and adds record to the hash table.
        Dim displayActionState As ModelState = m_LoadTracker.LoadComponentRecord(actionKeySelect, workOrderCompGuid, componentString)
        ' The last-action record is shown only if the first display succeeds and the row carries a
        ' retrieve model state.
        If Me.getDisplayData(displayActionState, displayModelState, componentString, displayActionState.ActionKey, CDate(dr(3)), devicesNumberFromDirLine, True) Then
            If dr(Common.Schema.View.WorkOrderCompLastActionView.Fields.ModelState_Hash.ToString()) IsNot DBNull.Value Then
                Dim retrieveActionState As ModelState = Me.getModelState(CType(dr(Common.Schema.View.WorkOrderCompLastActionView.Fields.ModelState_Hash.ToString()), Byte()))

                'get dataset. for eiService we have to update grid dropdowns from retrieveActionState.
                Dim displayDataset As DataSet = CType(displayModelState.HashTable("DataSet"), DataSet)
                Dim retrieveDataset As DataSet = CType(retrieveActionState.HashTable("DataSet"), DataSet)
                ' Dropdowns are copied from the retrieve dataset into the display dataset before
                ' the second display call, so its grid can use them.
                TransferDropDowns(retrieveDataset, displayDataset)

                Me.getDisplayData(retrieveActionState, displayModelState, componentString, dr(Common.Schema.View.WorkOrderCompLastActionView.Fields.Action_Key.ToString()).ToString(), CDate(dr(3)), devicesNumberFromDirLine, False)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Passes the hosting main form to the equipment and services control when the parent changes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' TryCast yields Nothing when the parent form is not a FrmGenericEditMain.
        Me.cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

    ''' <summary>
    ''' A wrapper to get the current workorder number from the dataset
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetWorkOrderNumber(ByVal ds As DataSet) As String
        ' Throws if the header table has no rows; CStr also throws if the number is DBNull.
        Dim dt As DataTable = ds.Tables("WorkOrderHeader")
        Dim dr As DataRow = dt.Rows(0)
        Return CStr(dr(WorkOrderHeader.Fields.Order_Number.ToString))
    End Function

#Region " COM code "

    Public ReadOnly Property InInitialize As Boolean
        Get
            ' True during either InitForm or load.
            Return m_inInitialize OrElse m_inLoad
        End Get
    End Property

    ''' <summary> 
    ''' This will initialize the form with its necessary data from the passed
    ''' store procedure that returns dataset that holds all the independant dataTables.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        ' The Finally resets this flag even when a step throws, so InInitialize cannot stay stuck
        ' at True. RefreshRibbon sits after the Finally, so it runs only when setup succeeds.
        m_inInitialize = True
        Try
            Dim scoMain As New Unique.CAIRS.Common.Schema.WorkOrderMain
            Dim scoWCAssociation As New Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc
            Dim scoWC As New Unique.CAIRS.Common.Schema.View.WorkCenterView

            Dim scoWODataField As New Unique.CAIRS.Common.Schema.View.WorkOrderDataField

            Dim scoWOField As New Unique.CAIRS.Common.Schema.WorkOrderField

            Dim scoWOAdjustable As New Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable
            Dim scoWOStatic As New Unique.CAIRS.Common.Schema.View.WorkOrderStatic

            ' Row 0 of both views is read below, so each must hold at least one row.
            Dim workOrderAdjustableDT As DataTable = m_WorkOrder.MainDataSet.Tables(scoWOAdjustable.ViewName.ToString)
            Dim workOrderStaticDT As DataTable = m_WorkOrder.MainDataSet.Tables(scoWOStatic.ViewName.ToString)

            LoadOrderNotes()

            ' First call the Add Modify class to setup the grid
            Dim createActionState As New ModelState(String.Empty)
            createActionState.HashTable("OrganizationTree_RelatedOrganizationGuidField") = scoWOAdjustable.Fn(Common.Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID)
            createActionState.HashTable("DataSet") = m_WorkOrder.MainDataSet
            createActionState.HashTable("LoadOnDemand_DisplayKeyForSave") = "WorkOrderAdjustable.List"
            createActionState.HashTable("UserViewSettings_Supported") = True

            amcWorkOrder1.Initialize(createActionState, m_WorkOrder.MainDataSet.Tables.IndexOf(workOrderAdjustableDT), Nothing)

            m_parentForm.WorkOrderInfo = New Common.WorkOrderInfo(workOrderAdjustableDT.Rows(0), False)
            If m_modelState.HashTable.ContainsKey("WorkOrderPackageObject") Then
                m_parentForm.WorkOrderInfo.PackageGUID = CType(m_modelState.HashTable("WorkOrderPackageObject"), Unique.DTO.Table.WorkPackage.DTOBasic).GUID
            End If


            ' An empty creator is filled with the current user before amcWorkOrder2 binds the
            ' table, so the grid shows it.
            If Unique.Utilities.GuidHelper.IsGuidValueEmpty(workOrderStaticDT.Rows(0).Item(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.Created_By_User_GUID))) Then
                workOrderStaticDT.Rows(0).Item(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.Created_By_User_GUID)) = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID
            End If
            amcWorkOrder2.Initialize(m_WorkOrder.MainDataSet, workOrderStaticDT)

            amcWorkOrder2.TheGrid.DisplayLayout.Bands(0).Columns(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.Last_Activity_Date)).Format = "g"
            amcWorkOrder2.TheGrid.DisplayLayout.Bands(0).Columns(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.Last_Activity_Date)).Header.Caption = "Last Opened"
            amcWorkOrder2.TheGrid.DisplayLayout.Bands(0).Columns(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.UserGUID)).Header.Caption = "Last Opened By"
            amcWorkOrder2.TheGrid.DisplayLayout.Bands(0).Columns(scoWOStatic.Fn(Common.Schema.View.WorkOrderStatic.Fields.Created_By_User_GUID)).Header.Caption = "Created By"

            m_switchGUID = Unique.Utilities.GuidHelper.ObjectToGuid(Me.m_WorkOrder.MainDataSet.Tables(scoWOAdjustable.ViewName.ToString).Rows(0)(scoWOAdjustable.Fn(Common.Schema.View.WorkOrderAdjustable.Fields.SwitchGUID)))
            ' With no facility GUID there is nothing to look up, so the default switch type is
            ' used.
            If m_switchGUID = System.Guid.Empty Then
                'no switch type available, use default switch type
                m_switchType = Me.defaultSwitchType
            Else
                Dim switchTypeState As New ModelState("Switch.LIST.GetMySwitchType")
                switchTypeState.HashTable.Add("GUID", m_switchGUID)

                ' A failed back-end call also falls back to the default, after warning the user.
                If Not m_parentForm.CallBackEnd(switchTypeState) Then
                    DisplayMessage.ShowMessage("No switch type available. This might indicate a severe problem, please report this issue.", MsgBoxStyle.OkOnly, Nothing)
                    m_switchType = Me.defaultSwitchType
                Else
                    ' The back end returns a value convertible to Byte, which is then read as a
                    ' SwitchType.
                    m_switchType = CType(CByte(switchTypeState.HashTable("SwitchType")), SwitchType)
                End If
            End If

            m_WorkOrderDropdownManager = New WorkOrderAMCDropdownManager(Me.amcWorkOrder1, m_parentForm, m_dsWorkOrder, False)

            ' Needs m_switchType, so the switch lookup above must come first.
            m_parentForm.SetupComponentGroup(m_switchType)

            ' draw the form with this data
            SetupWorkOrderHeader(m_WorkOrder.MainDataSet)

            ' Also set the top Text Label to either work order or trouble ticket
            If m_parentForm.IsTroubleTicket Then
                UltraDockManager1.ControlPanes(1).Text = "Portal Trouble Ticket Info"
            Else
                UltraDockManager1.ControlPanes(1).Text = "Portal Work Order Info"
            End If

            Dim ds As DataSet = m_WorkOrder.MainDataSet
            Dim WorkOrderMainSCO As New Unique.CAIRS.Common.Schema.WorkOrderMain
            Dim WOTimeFrameFound As Integer = 0

            ' Disable Work center controls outside of access point
            ControlWorkCenterAccess()

            ' Setup the WorkOrder Menu Options 
            If m_WorkOrder.CurrentWOStatus = 0 Then
                FindFirstOpenWorkCenter()
                If m_WorkOrder.AllWorkCentersComplete Then
                    SetButtonState(btnStates.finish)
                Else
                    SetButtonState(btnStates.close)
                End If
            ElseIf m_WorkOrder.CurrentWOStatus = 2 Then
                SetButtonState(btnStates.hold)
            ElseIf m_WorkOrder.CurrentWOStatus = 5 Then
                SetButtonState(btnStates.complete)
            ElseIf m_WorkOrder.CurrentWOStatus = 4 Then
                SetButtonState(btnStates.cancelled)
            Else
                SetButtonState(btnStates.close)
            End If

            SetUpForm()


            SetupWorkCenters()
        Finally
            m_inInitialize = False
        End Try
        m_parentForm.RefreshRibbon(m_WorkOrder.CurrentWOStatus, m_switchType)

    End Sub

    Private Sub ControlWorkCenterAccess()
        For Each WorkCenterObj In m_WorkOrder.WorkCenterList
            If WorkCenterObj.IsOptional = False Then
                ' IsActive is recomputed only for non-optional centers with status 0 or 6. Every
                ' other center keeps its flag but is still passed to LimitWorkCenter.
                If WorkCenterObj.WorkCenterStatus = 0 Or WorkCenterObj.WorkCenterStatus = 6 Then
                    If hasWorkCenterAccess(WorkCenterObj) Then
                        WorkCenterObj.IsActive = True
                    Else
                        WorkCenterObj.IsActive = False
                    End If
                End If
            End If
            LimitWorkCenter(WorkCenterObj)
        Next
    End Sub

    Private Sub LimitWorkCenter(ByVal wc As clsWorkCenter)
        For Each wcControl As WorkCenterFieldControl In GetWorkCenterFieldControlFromPanel()
            ' A center with no matching control in the panel changes nothing.
            If wcControl.WorkCenterClass.WorkCenterGUID.ToString = wc.WorkCenterGUID.ToString Then
                wcControl.Enabled = wc.IsActive
            End If
        Next
    End Sub

    Private Sub ResetWorkCenters()
        For Each WorkCenterObj In m_WorkOrder.WorkCenterList
            ' Only time frame 0 centers with status 6 go back to 0. Other time frames and statuses
            ' are left as they are.
            If WorkCenterObj.TimeFrame = 0 And WorkCenterObj.WorkCenterStatus = 6 Then
                WorkCenterObj.WorkCenterStatus = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' This will loop through all work centers and set them up to be filled
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupWorkCenters()
        If m_WorkOrder Is Nothing Then Exit Sub
        Dim WOTimeFrameFound As Integer = -1

        ' First clear out any existing work centers
        UnbindWorkCenterFieldControlEvents()
        Dim oldControls(WorkCenterTableLayoutPanel.Controls.Count - 1) As Control
        WorkCenterTableLayoutPanel.Controls.CopyTo(oldControls, 0)
        WorkCenterTableLayoutPanel.Controls.Clear()
        For Each oldControl As Control In oldControls
            oldControl.Dispose()
        Next
        Dim flowPanel As New FlowLayoutPanel


        ' if there are active or not active workcenters in earlier timeframes, then set those to new
        If m_CurrentTimeFrame = 0 Then
            ' The reset only happens while time frame 0 is the current one.
            ResetWorkCenters()
        End If

        ' Next display them based on their time frame
        CheckForDeadLockedWorkOrder(m_WorkOrder)
        For Each WorkCenterObj In m_WorkOrder.WorkCenterList
            ' Optional centers get no control at all, which is how RemoveWorkCenter hides a
            ' removed center on the next rebuild.
            If WorkCenterObj.IsOptional = False Then
                If WOTimeFrameFound = -1 Then
                    WOTimeFrameFound = WorkCenterObj.TimeFrame
                    flowPanel = CreateNewFlowLayoutPanelObject(WorkCenterObj.TimeFrame)
                End If
                Dim wcControl As New WorkCenterFieldControl
                wcControl.LoadManager = Me.m_LoadTracker

                If WOTimeFrameFound >= 0 Then
                    ' A new block starts whenever the time frame differs from the previous
                    ' non-optional center's. Centers that share a time frame end up together only
                    ' if the list keeps them adjacent.
                    If WOTimeFrameFound <> WorkCenterObj.TimeFrame Then
                        flowPanel = CreateNewFlowLayoutPanelObject(WorkCenterObj.TimeFrame)
                    Else

                    End If
                End If
                wcControl.Initialize(WorkCenterObj.TitleText, m_WorkOrder.MainDataSet, WorkCenterObj)
                WOTimeFrameFound = WorkCenterObj.TimeFrame
                AddHandler wcControl.CellChange, AddressOf Data_Changed
                AddHandler wcControl.GridClick, AddressOf GridClick
                AddHandler wcControl.RemoveWorkCenter, AddressOf RemoveWorkCenter
                flowPanel.Controls.Add(wcControl)
            End If
        Next
        ' This trailing panel is what GetWorkCenterFieldControlFromPanel treats as the end marker.
        ' Removing it would make that loop cast a work-center block it should read, or skip the
        ' last one.
        WorkCenterTableLayoutPanel.Controls.Add(New FlowLayoutPanel)

        LoadWorkCenters()
        Exit Sub

    End Sub

    Private Sub CheckForDeadLockedWorkOrder(ByRef p_WorkOrder As clsWorkOrder)
        If p_WorkOrder Is Nothing Then Exit Sub
        Dim activeCount As Integer = 0
        Dim notActiveInTFCount As Integer = 0
        For Each WorkCenterObj In p_WorkOrder.WorkCenterList
            ' If there is any work center in a new Status in the whole workorder return
            If WorkCenterObj.WorkCenterStatus = WorkOrderMain.CurrentStatus.Created AndAlso WorkCenterObj.IsOptional = False Then Exit Sub

            ' The first not active work center is set to new, then return
            If WorkCenterObj.WorkCenterStatus = WorkOrderMain.CurrentStatus.NotActive AndAlso WorkCenterObj.IsOptional = False Then
                WorkCenterObj.WorkCenterStatus = WorkOrderMain.CurrentStatus.Created
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Since there is no lego-like device to do this, I have to code the work to add
    ''' a new flowPanel consistantly
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateNewFlowLayoutPanelObject(ByVal timeFrame As Integer) As FlowLayoutPanel
        Dim newFlowPanel As FlowLayoutPanel
        Dim newHeaderLabel As New Label
        With newHeaderLabel
            .Text = "Timeframe " & CStr(timeFrame)
            .Dock = DockStyle.Fill
            .BackColor = Color.FromKnownColor(KnownColor.GradientActiveCaption)
        End With
        newFlowPanel = New FlowLayoutPanel
        With newFlowPanel
            .Dock = DockStyle.Fill
            .AutoSize = True
            .AutoSizeMode = AutoSizeMode.GrowAndShrink
            .Controls.Add(newHeaderLabel)
        End With

        ' now wrap it in the table layout panel
        Dim tlpNew As New TableLayoutPanel
        With tlpNew
            .AutoSize = True
            .AutoSizeMode = AutoSizeMode.GrowAndShrink

            .ColumnCount = 1
            .ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
            .Dock = DockStyle.Fill
            .RowCount = 1
            ' Adding the label here moves it out of the flow panel, so the table holds the label
            ' at index 0 and the flow panel at index 1. GetWorkCenterFieldControlFromPanel reads
            ' index 1.
            .Controls.Add(newHeaderLabel)
            .Controls.Add(newFlowPanel)
            .RowStyles.Add(New RowStyle)

            'rotate the Background
            .BackColor = Me.bgRotationColors(Me.WorkCenterTableLayoutPanel.Controls.Count Mod Me.bgRotationColors.Length)
        End With

        WorkCenterTableLayoutPanel.Controls.Add(tlpNew)
        WorkCenterTableLayoutPanel.RowStyles.Add(New RowStyle)


        Return newFlowPanel
    End Function

    Private Function GetWorkCenterFieldControlFromPanel() As List(Of WorkCenterFieldControl)
        Dim arr As New List(Of WorkCenterFieldControl)
        If WorkCenterTableLayoutPanel.Controls.Count > 0 Then
            Dim i As Integer = 0
            For Each tlpAsControl As Object In WorkCenterTableLayoutPanel.Controls
                ' first check to see if this is the last control we expect
                If i = WorkCenterTableLayoutPanel.Controls.Count - 1 Then
                    ' we found the final control, which should be an invisible layoutPanel
                    Exit For
                Else
                    ' Every child except the last must be a TableLayoutPanel built by
                    ' CreateNewFlowLayoutPanelObject, whose flow panel sits at index 1. The last
                    ' child is the empty FlowLayoutPanel added at the end of SetupWorkCenters, so
                    ' it is skipped. If no work center was laid out, only that trailing panel
                    ' exists and the list comes back empty.
                    Dim tlp As TableLayoutPanel = CType(WorkCenterTableLayoutPanel.Controls(i), TableLayoutPanel)
                    For Each obj As Object In CType(tlp.Controls(1), FlowLayoutPanel).Controls
                        Dim temp As WorkCenterFieldControl = TryCast(obj, WorkCenterFieldControl)
                        If temp IsNot Nothing Then arr.Add(temp)
                    Next
                End If
                i += 1
            Next
        End If
        Return arr
    End Function

    Private Sub UpdateWorkCenters()
        For Each wcControl As WorkCenterFieldControl In GetWorkCenterFieldControlFromPanel()
            ' The center's data is written back to the table before the control is reinitialised
            ' from it.
            m_WorkOrder.UpdateWorkCenterDataTable(wcControl.WorkCenterClass)

            wcControl.InitForm()
            wcControl.Refresh()
        Next
        Exit Sub
    End Sub

    Private Sub SetUpForm()


        ' First thing is go through all work centers, and see if the user can touch them
        SetUpComponents()


        ' second thing is, do we need to find the first open work center
        FindFirstOpenWorkCenter()
        ' Then, renew the workcenter display
        LoadWorkCenters()
        For Each wcControl As WorkCenterFieldControl In GetWorkCenterFieldControlFromPanel()
            wcControl.InitForm()
        Next
        m_parentForm.UpdateStatusBar()


    End Sub

#End Region

#Region " Grid Preparation "

    ''' <summary>
    ''' Once the value has been entered into the cell or changed, the changed
    ''' work center data is passed to the work order.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Data_Changed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs)
        CheckForDirty()
    End Sub

    ''' <summary>
    ''' This click event tries to set the status of the work_center to Set Active
    ''' </summary>
    ''' <param name="wcGUID"></param>
    ''' <remarks></remarks>
    Private Sub GridClick(ByVal wcGUID As Guid, ByVal wcName As String)
        For Each w As clsWorkCenter In m_WorkOrder.WorkCenterList
            If w.ControlKeyGUID = wcGUID Then
                ' A click acts only on a center the user can access and that lies in the time
                ' frame currently shown.
                If hasWorkCenterAccess(w) And m_CurrentTimeFrame = w.TimeFrame Then
                    SetActiveWorkCenter(w)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' use to delete a work center
    ''' </summary>
    ''' <param name="p_WorkCenterObj"></param>
    ''' <remarks></remarks>
    Private Sub RemoveWorkCenter(ByVal p_WorkCenterObj As clsWorkCenter)
        Dim msg As String = "Are you sure you want to delete the Work Center '" & p_WorkCenterObj.Name & "' ?"
        ' Only a Yes answer continues; any other result leaves the center untouched.
        If DisplayMessage.ShowMessage(Me, msg, "Confirm Remove Work Center", CType(6, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons)) = System.Windows.Forms.DialogResult.Yes Then
            If canWorkCenterDelete(p_WorkCenterObj) Then

                'if we can delete it, we mark it as IsOptional = True so that next refresh will show it as optional
                p_WorkCenterObj.IsOptional = True

                'If it is active we call CheckForOtherUpdates so that any other changes gets committed
                If p_WorkCenterObj.IsActive Then
                    m_WorkOrder.CheckForOtherUpdates(p_WorkCenterObj.ControlKeyGUID)
                End If

                'refresh form
                m_WorkOrder.LogWorkOrderActivity("Work Center Removed: " & p_WorkCenterObj.Name, Unique.DTO.Table.WorkOrderActivity.LogSource.Portal)
                ' SetUpForm runs first, then InitForm rebuilds header, access and work-center
                ' layout from the changed list.
                SetUpForm()
                InitForm()
            End If
        End If


    End Sub

    Private Sub SetNextCandidateWorkCenterToOpen(ByVal timeFrame As Byte)
    End Sub

    Private Function canWorkCenterDelete(ByVal p_WorkCenterObj As clsWorkCenter) As Boolean
        ' Access is checked before status, so a user without access sees only the permission
        ' message.
        If Not hasWorkCenterAccess(p_WorkCenterObj) Then
            DisplayMessage.ShowMessage(Me, "You do not have permission to modify the Work Center '" & p_WorkCenterObj.Name & "'.", "Access Restricted", CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), CType(0, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons))
            Return False
        End If
        ' Only active and not-active centers may be removed; any other status is refused with a
        ' message.
        Select Case p_WorkCenterObj.WorkCenterStatus
            Case WorkOrderMain.CurrentStatus.WorkCenterIsActive
                'ok to continue
            Case WorkOrderMain.CurrentStatus.WorkCenterIsNotActive
                'ok to continue
            Case Else
                DisplayMessage.ShowMessage(Me, "Only the 'Active' and 'Not Active' work centers can be removed.", "Unable to Remove Work Center", CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), CType(0, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons))
                Return False
        End Select


        Return True

    End Function

    Private Sub Click_Header(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickHeaderEventArgs)
    End Sub

    Private Sub CheckForDirty()
        For Each wcControl As WorkCenterFieldControl In GetWorkCenterFieldControlFromPanel()
            ' Only dirty controls push their field values to the work order.
            If wcControl.IsDirty = True Then
                m_WorkOrder.updateDataItems(wcControl.DataFields)
            End If
        Next
    End Sub

#End Region

#Region " Work Order Work Flow Header Section "

    Private Sub SetupWorkOrderHeader(ByVal dsWorkOrder As DataSet, Optional ByVal DaystoComplete As Integer = 14)

        ' Set while the header controls are being filled. The Finally clears it even if a lookup
        ' or conversion throws.
        m_headerLoading = True
        Try
            Dim dtWorkOrderHeader As DataTable = dsWorkOrder.Tables("WorkOrderHeader")
            Dim dtWorkOrderAdjustable As DataTable = dsWorkOrder.Tables("WorkOrderAdjustable")
            If dtWorkOrderHeader.Rows.Count > 0 Then
                'find direction, then put it in the drop down
                CtlWorkOrderInfo1.utxWorkFlowSelection.Text = GetWorkFlowName(dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.WorkflowGUID.ToString).ToString)
                CtlWorkOrderInfo1.utxWorkOrderNumber.Text = dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.Order_Number.ToString).ToString
                CtlWorkOrderInfo1.utxAltOrderNumber.Text = dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.Alternate_Order_Number.ToString).ToString
                ' For an existing order, read-only state of description and portal request comes
                ' from the adjustable table's column settings.
                Dim descIsReadOnly As Boolean = Common.Display.Properties.ColumnReadOnly(dtWorkOrderAdjustable.Columns(WorkOrderAdjustable.Fields.Description.ToString))
                utxDescription.Text = dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.Description.ToString).ToString
                utxDescription.ReadOnly = descIsReadOnly
                Dim portalIsReadOnly As Boolean = Common.Display.Properties.ColumnReadOnly(dtWorkOrderAdjustable.Columns(WorkOrderAdjustable.Fields.Portal_Request.ToString))
                utxPortalRequest.Text = dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.Portal_Request.ToString).ToString
                utxPortalRequest.ReadOnly = portalIsReadOnly
                CtlWorkOrderInfo1.utxDueDate.Text = dtWorkOrderHeader.Rows(0)(WorkOrderHeader.Fields.Due_Date.ToString).ToString
                CtlWorkOrderInfo1.utxWorkFlowSelection.ReadOnly = True
                CtlWorkOrderInfo1.utxWorkOrderNumber.ReadOnly = True
                Me.Text = CtlWorkOrderInfo1.utxWorkFlowSelection?.Value?.ToString()
            Else
                ' This is the new work order net code, enable the workorder NumberBox
                CtlWorkOrderInfo1.utxWorkFlowSelection.ReadOnly = False
                CtlWorkOrderInfo1.utxWorkOrderNumber.ReadOnly = False
                utxDescription.ReadOnly = False

                CtlWorkOrderInfo1.utxDueDate.ReadOnly = False

                CtlWorkOrderInfo1.utxWorkFlowSelection.Text = CtlWorkOrderInfo1.uceWorkFlow.SelectedText.ToString
                CtlWorkOrderInfo1.utxWorkOrderNumber.Text = NewWorkOrderNumber()
                utxDescription.Text = ""
                utxPortalRequest.Text = ""
                ' For a new order the due date is now plus DaystoComplete days; with the default
                ' of 14, an order opened on the 1st is due on the 15th at the same time of day.
                CtlWorkOrderInfo1.utxDueDate.Text = DateAdd(DateInterval.Day, DaystoComplete, Now).ToString
            End If
            m_parentForm.FormCaption = CtlWorkOrderInfo1.utxWorkOrderNumber.Text.ToString

            ' Overrides the title set above whenever the selection has a value.
            If Not CtlWorkOrderInfo1.utxWorkFlowSelection.Value Is Nothing Then
                Me.Text = Replace(CtlWorkOrderInfo1.utxWorkFlowSelection.Value.ToString, "&", "and")
            End If
        Finally
            m_headerLoading = False
        End Try
    End Sub


    Private Function GetWorkFlowName(ByVal wfGUIDString As String) As String
        Dim dtWorkFlows As DataTable = m_WorkOrder.MainDataSet.Tables.Item("DropDown_WorkFlowGUID")
        Dim Workflow As String = ""
        For Each Row As DataRow In dtWorkFlows.Rows
            ' Column 0 is compared as a string to the GUID text and column 1 is returned. The last
            ' matching row wins, and no match returns an empty string.
            If Row.Item(0).ToString = wfGUIDString Then
                Workflow = Row.Item(1).ToString
            End If
        Next

        Return Workflow
    End Function

#End Region

End Class
