' Shows a read-only activity log for one work order. LoadData stores the work order GUID and
' builds the nested TabActivityManager once, binding it to the form's search control and grid with
' the settings from SettingsActivityList. It then asks that manager to load the list for the GUID.
' Later LoadData calls reuse the same manager. The grid layout handler sets how the activity date
' column is displayed.
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.Common.BusinessMgr
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common
Imports Unique.UtilityBase
Imports CAIRS.Common
Imports CAIRS.ControlUtilities
Imports TestAnClase

Public Class FrmWorkOrderActivityLog
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm

    Private m_workOrderGUID As Guid
    Private m_ActivityList As TabActivityManager

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        Me.Text = "Work Order Activity Log"

    End Sub

    ''' <summary>
    ''' Returns whatever LoadList reports. LoadLog_Init has to run first, because m_ActivityList
    ''' stays Nothing until that call creates it.
    ''' </summary>
    Public Function LoadData(ByVal workOrderGUID As System.Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData

        LoadLog_Init(workOrderGUID)
        ' Cause it to run an initial Search on the activityLog table.
        Return m_ActivityList.LoadList(workOrderGUID)

    End Function

    ''' <summary>
    ''' Only the first call creates the manager. Later calls just overwrite the stored GUID and keep
    ''' the manager, settings and controls built the first time.
    ''' </summary>
    Private Function LoadLog_Init(ByVal workOrderGUID As Guid) As Boolean
        Me.m_workOrderGUID = workOrderGUID
        If Not m_ActivityList Is Nothing Then
            'DO Nothing

        Else
            ' The search control goes in before the grid here, and the manager's constructor swaps
            ' them into the order the base class expects.
            m_ActivityList = New TabActivityManager(Me, SettingsActivityList(), searchActivityLog, gridActivityLog)

        End If

    End Function

    Private Sub FrmWorkOrderActivityLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Public ReadOnly Property TabActivityList() As TabActivityManager
        Get
            Return Me.m_ActivityList
        End Get
    End Property

    ''' <summary>
    ''' Besides building the settings, this sets the banner image and label directly on the search
    ''' control. The action keys use the WorkOrderActivity name for insert, update and select, but
    ''' the WorkOrderActivityView name for listing.
    ''' </summary>
    Private Function SettingsActivityList() As CAIRSDetailsListForm.TabListHelper
        'Defines how the we will be showing the details of this list
        Dim tabInfo As New CAIRSDetailsListForm.TabListHelper
        tabInfo.BannerImage = My.Resources.Images.Order_Log_32
        Me.searchActivityLog.BannerImage = My.Resources.Images.Order_Log_32
        Me.searchActivityLog.BannerLabelText = "Activity Log"
        tabInfo.Caption = "Activity Log"
        tabInfo.ActionItems.Insert = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("WorkOrderActivity.INSERT")
        tabInfo.ActionItems.InsertBegin = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("WorkOrderActivity.INSERT.BEGIN")
        tabInfo.ActionItems.List = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("WorkOrderActivityView.LIST")
        tabInfo.ActionItems.Update = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("WorkOrderActivity.UPDATE")
        tabInfo.ActionItems.SelectRecord = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("WorkOrderActivity.SELECT")
        Return tabInfo

    End Function

    Private Sub gridActivityLog_initGrid(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridActivityLog.initGrid
        Dim workOrderAct As New WorkOrderActivity
        ' The column key comes from Fn on a fresh WorkOrderActivity. The .NET "g" format shows the
        ' short date followed by the short time.
        e.Layout.Bands(0).Columns(workOrderAct.Fn(WorkOrderActivity.Fields.Activity_Date)).Format = "g"

    End Sub
    ''' <summary>
    ''' Sits on top of the shared TabListManager and adds storage for selected text and the current
    ''' grid row.
    ''' </summary>
    Public Class TabActivityManager
        Inherits TabListManager

        Private m_selectedText As String
        Public Property SelectedText() As String
            Get
                Return m_selectedText
            End Get
            Set(ByVal value As String)
                m_selectedText = value
            End Set
        End Property

        ''' <summary>
        ''' Only stored and returned here; nothing in this class assigns it.
        ''' </summary>
        Private m_CurrentDataRow As UltraGridRow
        ''' <summary>
        ''' This is the currently selected row
        ''' </summary>
        Public Property CurrentDataRow() As UltraGridRow
            Get
                Return m_CurrentDataRow
            End Get
            Set(ByVal value As UltraGridRow)
                m_CurrentDataRow = value
            End Set
        End Property

        Public Sub New(ByVal frm As CAIRSDetailsFormBase, ByVal settings As CAIRSDetailsListForm.TabListHelper, _
                       ByVal searchActivityLog As GridSearchControl, ByVal gridActivityLog As GridControl)
            MyBase.New(frm, settings, gridActivityLog, searchActivityLog)
            Dim workOrderAct As New WorkOrderActivity

        End Sub

        Public Overrides Sub EditSelectedRecord()

        End Sub

    End Class

End Class
