' Drives the new-record flow of the work order detail form, for both work orders and trouble
' tickets. The constructor ties the form to its parent window, toolbar and dock panes.
' NewWorkOrder asks the parent, through CallBackEnd, for the available workflows and fills the
' workflow combo. Picking a workflow requests an insert-begin model state, loads its DataSet into
' the editable and read-only grids, and prefills fields from GeneralOrder and from the parent's
' pending adjustable fields. The header inputs stay disabled until a workflow has loaded, and
' BasicWorkOrderComplete moves the buttons to the Create state once the minimum fields are
' present.
Option Strict On
Imports GenForms
Imports Unique.Framework.WinForms
Imports Unique.CAIRS.WorkOrderBase
Imports Unique.CAIRS.WorkOrderBase.CairsWorkOrderManifester
Imports Unique.CAIRS.DAO.DataManifest
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.Framework.Outlook
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.Framework.Entities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.CAIRS.ClientFacade
Imports Unique.Framework.BaseClasses
Imports Unique.Framework.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities

Partial Public Class frm_WorkOrderDetail
	Inherits cairs.FrmGenericEditDetails

#Region "GLOBAL"

#Region "Controls"
#End Region

#Region "Varibles"
	'My Classes
	Dim WithEvents m_WorkOrderDropdownManager As WorkOrderAMCDropdownManager
	Friend m_WorkOrder As clsWorkOrder
	'My controls
	Private WithEvents woGrid As Infragistics.Win.UltraWinGrid.UltraGrid
	'My data
	Private m_EditWorkOrderNumber As Boolean = False
	Private m_MainDataSet As DataSet = New DataSet
	Private defaultSwitchType As Unique.DTO.Table.Switch.SwitchType = Unique.DTO.Table.Switch.SwitchType.Vista350

	Public ReadOnly Property SwitchGUID() As Guid
		Get
			Return m_switchGUID
		End Get
	End Property

	Public ReadOnly Property WorkOrderClass() As clsWorkOrder
		Get
			Return m_WorkOrder
		End Get
	End Property

	''' <summary>
	''' Returns m_dsWorkOrder, which LoadNewWorkOrderHeaderControls replaces with the DataSet
	''' carried by the insert-begin model state, so the value read here changes once a workflow is
	''' chosen.
	''' </summary>
	Public ReadOnly Property WorkOrderDataSet() As DataSet
		Get
			Return m_dsWorkOrder
		End Get
	End Property
#End Region '"Varibles"

	''' <summary>
	''' An empty value here is what IsNewRecord treats as an unsaved record.
	''' </summary>
	Public ReadOnly Property WorkOrderGUID() As Guid
		Get
			Return m_WorkOrderGUID
		End Get
	End Property

	Public ReadOnly Property HasPackages() As Boolean
		Get
			Return m_hasPackages
		End Get
	End Property

#Region "Button  To Do Work Flow Logic"
    Private strComplete As String = "Complete"
    Private strHold As String = "Hold"
    Dim activeColor As Color = color.LightYellow
    Dim normalColor As Color = color.White
    Private m_toolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Send To Work Center", 0)
#End Region

    ''' <summary>
    ''' Fallback passed to SetupWorkOrderHeader. LoadNewWorkOrderHeaderControls overwrites it only
    ''' with a positive DaysToCompletion, so a workflow value of 0 keeps 7 and a value of 10
    ''' replaces it.
    ''' </summary>
    Private m_DaysToComplete As Integer = 7
    ''' <summary>
    ''' Set from First_Time_Frame after a workflow is chosen. A missing key converts Nothing to 0.
    ''' </summary>
    Private m_CurrentTimeFrame As Integer = 0

#Region "DockManger fields"
	''' <summary>
	''' While True, SetHeaderAsDirty refuses to flag edits, so header values filled in by code are
	''' not counted as user changes.
	''' </summary>
	Private m_headerLoading As Boolean = False
	''' <summary>
	''' Read by HasChanges alongside the grids' own change tracking.
	''' </summary>
	Private m_WorkOrderHeaderIsDirty As Boolean = False
	''' <summary>
	''' Two colours, since a VB array bound of 1 gives indices 0 and 1.
	''' </summary>
	Private bgRotationColors() As System.Drawing.Color = New System.Drawing.Color(1) {Color.FromArgb(225, 225, 225), Color.White}
#End Region '"DockManger fields"

	Private m_LoadTracker As New WorkOrderLegacyLoadManager
	Private mc_useComponentListView As String = "UseComponentListView"
	''' <summary>
	''' The editable work order grid. The constructor also exposes it as woGrid and amcDetails.
	''' </summary>
	Public WithEvents amcWorkOrder1 As New AddModifyDisplayControl
#End Region '"GLOBAL"

#Region "CONSTRUCTOR, FORM LOAD, FORM_PARENTCHANGED"

	''' <summary>
	''' Builds the form for the given parent, which must be set before anything else because the
	''' toolbar, captions and labels all come from it.
	''' </summary>
	Public Sub New(ByVal parentForm As FrmParent_WorkOrderMain)
        MyBase.new(New Unique.CAIRS.Common.Actions.WorkOrderMain, Nothing, False)
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		m_parentForm = parentForm
		m_parentToolBar = m_parentForm.ToolBarManager
		' CType throws InvalidCastException if the application privileges object is not the CAIRS
		' Privileges type.
		m_workCenter = CType(Unique.Framework.SystemSetting.Data.ApplicationData.Privileges, Unique.CAIRS.Common.Privileges).WorkCenterGuids
		' The trouble-ticket flag chooses the number label, the parent caption and the title of
		' the second dock area together, so all three stay consistent.
		If m_parentForm.IsTroubleTicket Then
            CtlWorkOrderInfo1.ulNumber.Text = "Trouble #"
            m_parentForm.FormCaption = "Trouble Ticket"
            DirectCast(UltraDockManager1.DockAreas(1), UltraWinDock.DockAreaPane).Text = "Portal Trouble Ticket Info"
        Else
            CtlWorkOrderInfo1.ulNumber.Text = "Order #"
            m_parentForm.FormCaption = "Work Order"
            DirectCast(UltraDockManager1.DockAreas(1), UltraWinDock.DockAreaPane).Text = "Portal Work Order Info"
        End If
		m_skipRecordLockEnabled = False
		' The grid and amcDetails are taken from amcWorkOrder1 after InitializeComponent, because
		' the designer creates the controls they rely on.
		woGrid = amcWorkOrder1.TheGrid
		amcDetails = amcWorkOrder1
		FormLayoutVersion = 3
		FormLayoutUltraDockManager = UltraDockManager1
		RotatingCircleManager.TurnOffWaitingCircles(Me.Controls)
	End Sub

	''' <summary>
	''' Returns whether the change was recorded. Callers stop handling the event when it returns
	''' False, which happens only while m_headerLoading is set.
	''' </summary>
	Private Function SetHeaderAsDirty() As Boolean
		If m_headerLoading Then
			Return False
		Else
			m_WorkOrderHeaderIsDirty = True
			Return True
		End If
	End Function

#End Region '"CONSTRUCTOR, FORM LOAD, FORM_PARENTCHANGED"

#Region "Standard Overloaded Properties & Public callable Methods"

	Public Overrides ReadOnly Property IsNewRecord() As Boolean
		Get
			If m_WorkOrderGUID = Guid.Empty Then
				Return True
			End If
			Return False
		End Get
	End Property

	''' <summary>
	''' Checks sources in order and returns True at the first dirty one: work center field controls,
	''' the header flag, the detail and work order grids, then equipment and services. It returns
	''' False only when every source is clean.
	''' </summary>
	Public Overrides ReadOnly Property HasChanges() As Boolean
		Get
			Dim componentList As List(Of WorkCenterFieldControl) = GetWorkCenterFieldControlFromPanel()
			For Each comp As WorkCenterFieldControl In componentList
				If comp.IsDirty Then
					Return True
				End If
			Next
			If m_WorkOrderHeaderIsDirty Then Return True

			If amcDetails.HasChanges Then
				Return True
			End If

			If amcWorkOrder1.HasChanges Then
				Return True
			End If
			If amcWorkOrder2.HasChanges Then
				Return True
			End If

			If cntEquipmentAndServices.HasChanges Then
				Return True
			End If

			Return False
		End Get
	End Property

#End Region 'Standard Overloaded Properties & Public callable Methods

#Region "CREATE NEW RECORD FLOW"
    Public Property GeneralOrder As Unique.DTO.Table.WorkProject.DTOBasic

    ''' <summary>
    ''' Disables the header inputs until a workflow has loaded, fetches the workflow list for the
    ''' current mode, and shows the combo in place of the read-only selection text.
    ''' </summary>
    Public Function NewWorkOrder(ByVal p_workOrderGUID As Guid) As Boolean
        Dim bln As Boolean
        Dim modState As New ModelState("WorkFlowMain.LIST")
        CtlWorkOrderInfo1.utxDueDate.Enabled = False
        utxDescription.Enabled = False
        CtlWorkOrderInfo1.utxWorkOrderNumber.Enabled = False
        utxPortalRequest.Enabled = False
        If m_parentForm.IsTroubleTicket Then
            ' The ActionKey decides whether trouble-ticket or work-order workflows are listed.
            modState.ActionKey = "WorkFlowMain.LIST.TroubleWorkFlows"
            Text = "New Trouble Ticket"
        Else
            modState.ActionKey = "WorkFlowMain.LIST.OrderWorkFlows"
            Text = "New Work Order"
        End If
        ' When the callback fails, the combo is still made visible, but it stays empty and the
        ' buttons are not moved to the starting state.
        If m_parentForm.CallBackEnd(modState) Then
            PickWorkFlow(modState)
            SetButtonState(btnStates.starting)
        End If
        CtlWorkOrderInfo1.utxWorkFlowSelection.Visible = False
        CtlWorkOrderInfo1.uceWorkFlow.Visible = True
        ' No status or switch exists yet, so the ribbon is refreshed with None and Unknown.
        m_parentForm.RefreshRibbon(Schema.WorkOrderMain.CurrentStatus.None, Unique.DTO.Table.Switch.SwitchType.Unknown)
        Return bln
    End Function

    ''' <summary>
    ''' Expects the first table to hold the workflow GUID in column 0 and its name in column 1. The
    ''' GUID is stored as text in the combo value, which the selection handler later parses back
    ''' into a Guid.
    ''' </summary>
    Private Sub PickWorkFlow(ByVal p_modState As ModelState)
        Dim dsBasic As DataSet = CType(p_modState.HashTable("DataSet"), DataSet)
        Dim dtWorkFlows As DataTable = dsBasic.Tables(0)
        Dim workFlowList As New ValueList
        For Each row As DataRow In dtWorkFlows.Rows
            Dim wFlowName As String = row(1).ToString
            Dim wFlowGUID As String = row(0).ToString
            workFlowList.ValueListItems.Add(wFlowGUID, wFlowName)
            'Add the Name and Guid to the work flow combo
            CtlWorkOrderInfo1.uceWorkFlow.Items.Add(wFlowGUID, wFlowName)
        Next
        CtlWorkOrderInfo1.uceWorkFlow.DropDownStyle = DropDownStyle.Default
    End Sub

    Private Sub WorkOrderHeaderControl1_DueDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlWorkOrderInfo1.DueDateChange
        ' Edits that arrive while the header is loading end here without re-checking completeness.
        If Not SetHeaderAsDirty() Then Exit Sub
        If isDueDateValid() Then
            ' The Create state is re-evaluated here for saved and unsaved orders alike.
            ' LoadNewWorkOrderHeaderControls also calls BasicWorkOrderComplete once the
            ' prefills are done.
            BasicWorkOrderComplete()
        End If
    End Sub

    ''' <summary>
    ''' Runs when a workflow is picked from the combo filled by PickWorkFlow. New Guid throws
    ''' FormatException if the value is not GUID text.
    ''' </summary>
    Private Sub uceWorkFlow_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlWorkOrderInfo1.WorkFlowSelectionChange
        m_WorkFlowGUID = New Guid(CtlWorkOrderInfo1.uceWorkFlow.Value.ToString)
        m_ModelDerived = New ModelState("WorkOrderMain.INSERT.BEGIN")
        m_ModelDerived.HashTable.Add("WorkFlowGUID", m_WorkFlowGUID)
        Dim bln As Boolean = m_parentForm.CallBackEnd(m_ModelDerived)
        ' On failure the header inputs stay disabled, because LoadNewWorkOrderHeaderControls never
        ' runs.
        If Not bln Then
            DisplayMessage.ShowMessage("Can not create work order")
            Exit Sub
        End If

        ' Loading comes first because it replaces m_dsWorkOrder and fills the header.
        ' First_Time_Frame is read afterwards from the same model state.
        LoadNewWorkOrderHeaderControls(m_ModelDerived)
        ActivateComponentButtons(m_WorkFlowGUID)
        m_CurrentTimeFrame = CType(m_ModelDerived.HashTable("First_Time_Frame"), Integer)

    End Sub

    Private Sub ActivateComponentButtons(ByVal p_WorkFlowGUID As Guid)
        Dim m_modStateComp As New ModelState("WorkFlow.LIST.Components")
        m_modStateComp.HashTable.Add("WorkFlowGUID", p_WorkFlowGUID)
        If Not m_parentForm.CallBackEnd(m_modStateComp) Then Exit Sub

        Dim componentList As List(Of woDataComponents.componentType) = CType(m_modStateComp.HashTable("ComponentList"), List(Of woDataComponents.componentType))
        m_parentForm.ActivateComponentsInList(componentList)

    End Sub

    ''' <summary>
    ''' Reads the workflow table and work order DataSet from the model state and binds both grids.
    ''' It then seeds defaults, prefills from outside data and finally re-checks completeness. Each
    ''' table used must contain at least one row, or Rows(0) throws.
    ''' </summary>
    Private Sub LoadNewWorkOrderHeaderControls(ByVal p_modelState As ModelState)
        Dim wo As New Schema.WorkOrderMain
        Dim woStatic As New Schema.View.WorkOrderStatic
        Dim dtWorkflowMain As DataTable = CType(p_modelState.HashTable("WorkFlowMainTable"), DataTable)
        ' The workflow's DaysToCompletion replaces the 7-day fallback only when it is above zero.
        Dim DaysToComplete As Integer = CType(dtWorkflowMain.Rows(0)(Schema.WorkFlowMain.Fields.DaysToCompletion.ToString), Integer)
        If DaysToComplete > 0 Then m_DaysToComplete = DaysToComplete

        m_dsWorkOrder = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dtWorks As DataTable = m_dsWorkOrder.Tables(wo.TableName.ToString)
        Dim dtWorksStatic As DataTable = m_dsWorkOrder.Tables(woStatic.ViewName.ToString)
        'set the critical column to be hidden to the user
        Display.Properties.ColumnHiddenBySystem(dtWorks.Columns(wo.Fn(Schema.WorkOrderMain.Fields.Current_Status))) = True

        ' These keys are added before Initialize so amcWorkOrder1 receives them with the model
        ' state.
        p_modelState.HashTable.Item("LoadOnDemand_DisplayKeyForSave") = "WorkOrderAdjustable.List"
        p_modelState.HashTable.Item("UserViewSettings_Supported") = True

        amcWorkOrder1.Initialize(m_dsWorkOrder, dtWorks, p_modelState)
        ' The second grid shows the static view and is restricted to ActivateOnly, so its cells
        ' can be selected but not edited.
        amcWorkOrder2.Initialize(m_dsWorkOrder, dtWorksStatic)
        amcWorkOrder2.MakeReadOnly(Activation.ActivateOnly)

        'Set defaults
        dtWorks.Rows(0)(wo.Fn(Schema.WorkOrderMain.Fields.IsTroubleTicket)) = m_parentForm.IsTroubleTicket

        CtlWorkOrderInfo1.utxDueDate.Enabled = True
        utxDescription.Enabled = True
        utxPortalRequest.Enabled = True
        CtlWorkOrderInfo1.utxWorkOrderNumber.Enabled = True
        CtlWorkOrderInfo1.utxAltOrderNumber.Enabled = True
        ' Seeds the static view with a Created status, the current time as open date and a time
        ' frame of 0, before SetupWorkOrderHeader reads the DataSet.
        dtWorksStatic.Rows(0)(woStatic.Fn(Schema.View.WorkOrderStatic.Fields.Current_Status)) = Schema.WorkOrderMain.CurrentStatus.Created
        dtWorksStatic.Rows(0)(woStatic.Fn(Schema.View.WorkOrderStatic.Fields.Open_Date)) = Now
        dtWorksStatic.Rows(0)(woStatic.Fn(Schema.View.WorkOrderStatic.Fields.Current_Time_Frame)) = 0

        SetupWorkOrderHeader(m_dsWorkOrder, m_DaysToComplete)

        'If there is a Project then Fill from the Project and let the manual entered values override it
        AutoFillFromGeneralOrder()

        Dim adjustFieldDto As Unique.DTO.View.WorkOrderAdjustable.DTOBasic = m_parentForm.PendingAdjustableFields
        If Not adjustFieldDto Is Nothing Then
            AutoFillFromOutsideData(adjustFieldDto)
        End If

        ' Re-checks completeness after the prefills, because they can supply the minimum fields
        ' without any user edit.
        BasicWorkOrderComplete()

        ' The dropdown manager and column change helper are created only after the grid holds its
        ' prefilled values.
        m_WorkOrderDropdownManager = New WorkOrderAMCDropdownManager(amcWorkOrder1, m_parentForm, m_dsWorkOrder, False)
        InitColumnChangeManager()

    End Sub

    ''' <summary>
    ''' Copies each non-null reference from the DTO into the editable grid. Unlike the GeneralOrder
    ''' fill, it also sets CustomerCodeGUID and leaves the text fields alone.
    ''' </summary>
    Private Sub AutoFillFromOutsideData(ByVal adjustFieldDto As Unique.DTO.View.WorkOrderAdjustable.DTOBasic)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SiteGUID.ToString, adjustFieldDto.SiteGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SwitchGUID.ToString, adjustFieldDto.SwitchGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.BuildingGUID.ToString, adjustFieldDto.BuildingGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SubscriberGUID.ToString, adjustFieldDto.SubscriberGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.TCOGuid.ToString, adjustFieldDto.TCOGuid)

        ' With "Filter Organizations By Account" on, the account is written before the
        ' organization; otherwise the organization is written first.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False) Then
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.AccountGUID.ToString, adjustFieldDto.AccountGUID)
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID.ToString, adjustFieldDto.OrganizationGUID)
        Else
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID.ToString, adjustFieldDto.OrganizationGUID)
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.AccountGUID.ToString, adjustFieldDto.AccountGUID)
        End If
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.CustomerCodeGUID.ToString, adjustFieldDto.CustomerCodeGUID)

    End Sub

    ''' <summary>
    ''' Copies the project's references and texts into the new order when GeneralOrder is set, and
    ''' does nothing when it is Nothing.
    ''' </summary>
    Private Sub AutoFillFromGeneralOrder()
        'If there is a Project then Fill from the Project and let the manual entered values override it
        If GeneralOrder Is Nothing Then Exit Sub

        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SiteGUID.ToString, GeneralOrder.SiteGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SwitchGUID.ToString, GeneralOrder.SwitchGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.BuildingGUID.ToString, GeneralOrder.BuildingGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.SubscriberGUID.ToString, GeneralOrder.SubscriberGUID)
        UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.TCOGuid.ToString, GeneralOrder.TCOGuid)

        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False) Then
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.AccountGUID.ToString, GeneralOrder.AccountGUID)
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID.ToString, GeneralOrder.OrganizationGUID)
        Else
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID.ToString, GeneralOrder.OrganizationGUID)
            UpdateAdjustableReferenceIfFilled(Schema.View.WorkOrderAdjustable.Fields.AccountGUID.ToString, GeneralOrder.AccountGUID)
        End If

        ' Portal request, description and alternate number are assigned directly, so they are
        ' overwritten even when the project value is empty, unlike the grid fields below.
        utxPortalRequest.Text = GeneralOrder.Notes
        utxDescription.Text = GeneralOrder.Description
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Contact_Name.ToString, GeneralOrder.ContactName)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Contact_Phone.ToString, GeneralOrder.ContactPhone)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_1.ToString, GeneralOrder.GeneralOrderMiscellaneous1)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_2.ToString, GeneralOrder.GeneralOrderMiscellaneous2)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_3.ToString, GeneralOrder.GeneralOrderMiscellaneous3)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_4.ToString, GeneralOrder.GeneralOrderMiscellaneous4)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_5.ToString, GeneralOrder.GeneralOrderMiscellaneous5)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_6.ToString, GeneralOrder.GeneralOrderMiscellaneous6)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_7.ToString, GeneralOrder.GeneralOrderMiscellaneous7)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_8.ToString, GeneralOrder.GeneralOrderMiscellaneous8)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_9.ToString, GeneralOrder.GeneralOrderMiscellaneous9)
        UpdateAdjustableTextIfFilled(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_10.ToString, GeneralOrder.GeneralOrderMiscellaneous10)

        CtlWorkOrderInfo1.utxAltOrderNumber.Text = GeneralOrder.AlternateProjectName

    End Sub

    ''' <summary>
    ''' Skips Nothing and empty strings, so a blank value never clears a field.
    ''' </summary>
    Private Sub UpdateAdjustableTextIfFilled(ByVal fieldName As String, ByVal newValue As String)
        If Not String.IsNullOrEmpty(newValue) Then
            amcWorkOrder1.CurrentCellValue(fieldName) = newValue
        End If
    End Sub

    ''' <summary>
    ''' Only a Nothing nullable is skipped. Guid.Empty still passes through and is written.
    ''' </summary>
    Private Sub UpdateAdjustableReferenceIfFilled(ByVal fieldName As String, ByVal newValue As Guid?)
        If newValue Is Nothing Then Exit Sub

        amcWorkOrder1.UpdateReferenceFieldValue(fieldName, newValue.Value)

    End Sub

    Private Sub InitColumnChangeManager()
        ' Created only once, so picking another workflow later does not initialise the helper
        ' again.
        If m_columnChangeHelper Is Nothing Then
            m_columnChangeHelper = New UIHelper.General.ColumnChangeHelper

			m_columnChangeHelper.InitializeForAccount(amcDetails, New Schema.WorkOrderMain, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns "Automatic By Setting" when the auto-number setting is on for this kind. Otherwise
    ''' it returns "TT" or "WO" followed by a 12-digit timestamp, two digits each for year, month,
    ''' day, hour, minute and second.
    ''' </summary>
    Private Function NewWorkOrderNumber() As String
        Dim origNumber As String = ""
        Dim return_value As String = ""

        Dim modState As ModelState = New ModelState("Maintenance.GetAutoNumberSetting")
        If m_parentForm.IsTroubleTicket Then
            modState.HashTable.Add("AutoNumberType", Unique.DTO.Table.AutoNumberSchema.Component.Trouble_Ticket)
            return_value = "TT"
        Else
            modState.HashTable.Add("AutoNumberType", Unique.DTO.Table.AutoNumberSchema.Component.Work_Order)
            return_value = "WO"
        End If

        ' Goes through WinController.TransferControl rather than the parent's CallBackEnd.
        WinController.TransferControl(modState)

        ' A missing ReturnValue converts Nothing to False, which gives the timestamp number.
        If CType(modState.HashTable.Item("ReturnValue"), Boolean) Then
            origNumber = "Automatic By Setting"
        Else
            origNumber = return_value & Format(Now, "yyMMddHHmmss")

        End If

        Return origNumber
    End Function

    ''' <summary>
    ''' Moves the buttons to Create only when CheckForMinimumFields passes, and otherwise leaves the
    ''' button state as it is.
    ''' </summary>
    Private Sub BasicWorkOrderComplete()
        If Not CheckForMinimumFields() Then Exit Sub
        SetButtonState(btnStates.Create)
    End Sub

#End Region 'CREATE NEW RECORD FLOW

End Class 'frm_WorkOrderDetail
