' Shows work flows in a tree grid as a menu form, listing either the enabled or the disabled ones
' depending on the display option passed in at construction. The shared GetSettings builds the
' list action key, caption, banner and image list before the base constructor runs, and
' SetDefaultActions uses the same option to offer either Enable or Disable. Toolbar keys route
' through DoAction or DoAction_ManageCustomActionKey to add, edit, disable or enable. Disable and
' enable send a ModelState holding the selected work flow's GUID to WinController.TransferControl
' and then reload the list with InitForm. CreateTreeControllerChildBands nests time frames, work
' centers, components and data fields under each work flow row.
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities
Imports Unique.UtilityBase
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.BOM
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Menu
Imports System.Windows.Forms
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.ActionBase
Imports Microsoft.SqlServer.MessageBox.ExceptionMessageBox


Public Class frmWorkFlowMenu

#Region "Constructors"
    Public Enum FormDisplayOptions
        Disabled
        Enabled
    End Enum
    Dim m_IndentationUnit As Integer = 20

    ''' <summary>
    ''' GetSettings is shared so it can build the settings from e before the base constructor
    ''' receives them; m_DisplayOption is stored before InitializeComponent runs.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(frmWorkFlowMenu.GetSettings(e), e)
        m_DisplayOption = e.DisplayOptionForForm
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Passes Nothing for both settings and arguments, and leaves m_DisplayOption at its default
    ''' value of 0, which is Disabled.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' e must not be Nothing, because its DisplayOptionForForm decides which list key, caption and
    ''' banner are used.
    ''' </summary>
    Private Shared Function GetSettings(ByVal e As NewCAIRSMenuFormEventArgs) As MenuListHelper
        Dim act As Unique.CAIRS.Common.Actions.WorkFlowMain
        act = New Unique.CAIRS.Common.Actions.WorkFlowMain()
        Dim settings As MenuListHelper
        settings = New MenuListHelper(act)
        If e.DisplayOptionForForm = FormDisplayOptions.Disabled Then
            settings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("WorkFlowMain.LIST.Disabled", 2, Nothing)
            settings.Caption = "Disabled Work Flows"
            settings.BannerImage = My.Resources.Images.Delete_Work_Flow_16
        Else
            settings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("WorkFlowMain.LIST", 0, Nothing)
            settings.Caption = "Work Flows"
            settings.BannerImage = My.Resources.Images.Work_Flow_24
        End If

        ' Images are added in the order add, select, delete, so their indexes are 0, 1 and 2,
        ' which are the values assigned to the three action items below.
        Dim il As ImageList = New ImageList
        il.TransparentColor = Color.Transparent
        il.Images.Add("add", My.Resources.Images.Work_Flow_16)
        il.Images.Add("select", My.Resources.Images.Edit_Work_Flow_16)
        il.Images.Add("delete", My.Resources.Images.Delete_Work_Flow_16)
        settings.ImageList = il
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.SelectRecord.ImageIndex = 1
        settings.ActionItems.Delete.ImageIndex = 2
        Return settings
    End Function
#End Region

#Region "Actions"

    ''' <summary>
    ''' Keys that are not listed are ignored here. The update keys are also handled in
    ''' DoAction_ManageCustomActionKey, so both paths reach the same disable and enable routines.
    ''' </summary>
    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case "WorkFlowMain.INSERT.BEGIN"
                NewWorkFlow()
            Case "WorkFlowMain.SELECT"
                EditWorkFlow()
            Case "WorkFlowMain.UPDATE.Disable"
                DisableWorkFlow()
            Case "WorkFlowMain.UPDATE.Enable"
                EnableWorkFlow()
            Case Else
                'do nothing
        End Select
    End Sub

    ''' <summary>
    ''' Deleting a work flow is replaced by disabling it, which asks for confirmation first;
    ''' DeleteSupported below reports False.
    ''' </summary>
    Public Overrides Sub DeleteSelectedRecord()
        Me.DisableWorkFlow()
    End Sub

    Public Overrides ReadOnly Property DeleteSupported() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Keys other than the two update keys fall through to the base class.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case "WorkFlowMain.UPDATE.Disable"
                DisableWorkFlow()
            Case "WorkFlowMain.UPDATE.Enable"
                EnableWorkFlow()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub


    ''' <summary>
    ''' The edit form gets this form's CallBack, the current display option and ExecuteDeleteRecord
    ''' as its delete handler.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmWorkFlowMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Holds the GUID of the row most recently disabled or enabled, and is overwritten on every
    ''' call.
    ''' </summary>
    Private m_workFlowGUID As Guid

    ''' <summary>
    ''' Does nothing unless the user answers Yes, and expects an active row to exist.
    ''' </summary>
    Private Sub DisableWorkFlow()
        Dim response As MsgBoxResult = MsgBoxResult.No
        response = DisplayMessage.ShowMessage("You are about to disable an existing work flow.  It will no longer show up in any drop down lists or be available to create new work orders.  It will NOT disappear from existing work orders.  Do you wish to continue?", _
                                  MsgBoxStyle.YesNo, "Disable Work Flow")

        Dim WF As New WorkFlowMain
        If response = MsgBoxResult.Yes Then
            ' Nested rows carry their work flow's key in a "WorkFlowGUID" column, while top-level
            ' work flow rows use the GUID field name from WorkFlowMain; in both cases the cell
            ' text must parse as a GUID.
            If Me.TreeControllerForForm.ActiveRow.HasParent Then
                m_workFlowGUID = New Guid(Me.TreeControllerForForm.ActiveRow.Cells("WorkFlowGUID").Value.ToString)
            Else
                m_workFlowGUID = New Guid(Me.TreeControllerForForm.ActiveRow.Cells(WF.Fn(WorkFlowMain.Fields.GUID)).Value.ToString)
            End If
            Dim ms As New ModelState("WorkFlowMain.UPDATE.Disable")
            ms.HashTable.Add("GUID", m_workFlowGUID)
            Try
                ' A UniqueException raised by the transfer is shown to the user, and InitForm
                ' still runs afterward so the list is refreshed.
                WinController.TransferControl(ms)
            Catch uex As UniqueException
                DisplayMessage.ShowErrorForm(Me, uex)
            End Try
            Me.InitForm()
        End If

    End Sub

    ''' <summary>
    ''' Unlike disabling, enabling asks for no confirmation. It reads the GUID in the same way, from
    ''' a nested or a top-level row.
    ''' </summary>
    Private Sub EnableWorkFlow()
        Dim WF As New WorkFlowMain
        If Me.TreeControllerForForm.ActiveRow.HasParent Then
            m_workFlowGUID = New Guid(Me.TreeControllerForForm.ActiveRow.Cells("WorkFlowGUID").Value.ToString)
        Else
            m_workFlowGUID = New Guid(Me.TreeControllerForForm.ActiveRow.Cells(WF.Fn(WorkFlowMain.Fields.GUID)).Value.ToString)
        End If
        Dim ms As New ModelState("WorkFlowMain.UPDATE.Enable")
        ms.HashTable.Add("GUID", m_workFlowGUID)
        Try
            WinController.TransferControl(ms)
        Catch uex As UniqueException
            DisplayMessage.ShowErrorForm(Me, uex)
        End Try
        Me.InitForm()
    End Sub


    ''' <summary>
    ''' "Add" is always offered. Enable reuses the add image (index 0), and Disable uses the delete
    ''' image (index 2).
    ''' </summary>
    Public Overrides Sub SetDefaultActions()
        Me.SetAction("WorkFlowMain.INSERT.BEGIN", True, Me.m_Settings.ActionItems.InsertBegin.ImageIndex, "Add Work Flow")
        If Me.m_DisplayOption = FormDisplayOptions.Disabled Then
            Me.SetAction("WorkFlowMain.UPDATE.Enable", True, Me.m_Settings.ActionItems.InsertBegin.ImageIndex, "Enable Work Flow")
        ElseIf Me.m_DisplayOption = FormDisplayOptions.Enabled Then
            Me.SetAction("WorkFlowMain.UPDATE.Disable", True, Me.m_Settings.ActionItems.Delete.ImageIndex, "Disable Work Flow")
        End If
    End Sub

    Private Sub NewWorkFlow()
        Me.CreateNewRecord()
    End Sub

    Private Sub EditWorkFlow()
        ' The active row is passed to the base routine, which creates and shows the edit form for
        ' it.
        Me.EditSelectedRecord_CreateAndShowEditForm(Me.TreeControllerForForm.ActiveRow)
    End Sub

#End Region

#Region "Security Related Actions"
    ''' <summary>
    ''' Groups the form layout actions with the work flow actions for security, and both layout
    ''' classes share the "Form Layout" label.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim secAct As Unique.CAIRS.Common.Actions.ActionSecurityGroup
        secAct = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkFlowMain())
        secAct.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout, "Form Layout")
        secAct.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout, "Form Layout")
        Return secAct
    End Function

#End Region

#Region "Toolbar/menu action events"
    Protected Overrides Sub EditSelectedRecord()
        Dim myRow As UltraGridRow
        myRow = Me.TreeControllerForForm.ActiveRow
        ' Only band 0, the work flow rows, can be edited from this menu; rows in any nested band
        ' get a message instead.
        If myRow.Band.Index = 0 Then
            MyBase.EditSelectedRecord()
        Else
            DisplayMessage.ShowMessage("This line is not editable from the menu tree.", MsgBoxStyle.OkOnly)
        End If
    End Sub
#End Region

#Region "nested bands"
    ''' <summary>
    ''' Builds the chain work flow &gt; time frame &gt; work center, where components and data
    ''' fields are sibling bands under each work center. Each child band looks up its rows using the
    ''' listed columns of its parent row, optionally renamed to "GUID".
    ''' </summary>
    Protected Overrides Sub CreateTreeControllerChildBands( _
                  ByVal treeController As UniqueGridTreeController)
        Dim WFM As New WorkFlowMain
        Dim WFTF As New WorkFlowTimeFrame
        Dim WorkFlowWorkCenterView As New WorkFlowWorkCenterView
        Dim WorkFlowDataFieldsView As New WorkFlowDataFieldsView

        m_bandTimeFrame = treeController.PrimaryBand.AddChildBand(New UniqueActionSet("WorkFlowMain.LIST.TimeFrames"), False)
        m_bandTimeFrame.ParentRowSearchColumns.Add(New UniqueModelStateItem(WFM.Fn(WorkFlowMain.Fields.GUID)))

        ' Work centers are found by the time frame row's WorkFlowGUID, passed as "GUID", together
        ' with its Time_Frame value.
        m_bandWorkCenters = m_bandTimeFrame.AddChildBand(New UniqueActionSet("WorkFlowMain.LIST.WorkCenters"), False)
        m_bandWorkCenters.ParentRowSearchColumns.Add( _
                New UniqueModelStateItem(WFTF.Fn(WorkFlowTimeFrame.Fields.WorkFlowGUID), "GUID"))
        m_bandWorkCenters.ParentRowSearchColumns.Add(New UniqueModelStateItem(WFTF.Fn(WorkFlowTimeFrame.Fields.Time_Frame)))

        ' Both components and data fields are found by the work center view's GUID, passed as
        ' "GUID".
        m_bandComponents = m_bandWorkCenters.AddChildBand(New UniqueActionSet("WorkFlowMain.LIST.Components"), False)
        m_bandComponents.ParentRowSearchColumns.Add( _
                New UniqueModelStateItem(WorkFlowWorkCenterView.Fn(WorkFlowWorkCenterView.Fields.GUID), "GUID"))

        m_bandDataFields = m_bandWorkCenters.AddChildBand(New UniqueActionSet("WorkFlowMain.LIST.DataFields"), False)
        m_bandDataFields.ParentRowSearchColumns.Add( _
                New UniqueModelStateItem(WorkFlowWorkCenterView.Fn(WorkFlowWorkCenterView.Fields.GUID), "GUID"))


    End Sub
    Private m_bandTimeFrame As ZenleMexBand
    Private m_bandWorkCenters As ZenleMexBand
    Private m_bandDataFields As ZenleMexBand
    Private m_bandComponents As ZenleMexBand


#End Region

#Region "Missing Items"
    Private usingNewWorkFlow As Nullable(Of Boolean)
    Private m_DisplayOption As FormDisplayOptions

#End Region

#Region "Metadata support"
    ''' <summary>
    ''' Returns a new WorkFlowMain instance on each read, used as the schema for the primary record.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Schema.IClsDatabaseSchema
        Get
            Return New WorkFlowMain
        End Get
    End Property
#End Region

#Region "View Grouping"
    ''' <summary>
    ''' Ignores columnName and reloads the form using the same list key that GetSettings chose for
    ''' the current display option.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        If Me.m_DisplayOption = FormDisplayOptions.Disabled Then
            Me.InitForm("WorkFlowMain.LIST.Disabled")
        Else
            Me.InitForm("WorkFlowMain.LIST")
        End If
    End Sub
#End Region
End Class
