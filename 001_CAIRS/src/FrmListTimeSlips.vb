' Shows and edits the time slip (work order log time) entries for one parent record in a grid tree
' controller. LoadData resets the search control, releases any earlier controller, builds a new
' one over the grid with a WorkOrderLogTime action set, and starts an asynchronous load keyed by
' the given guid. When that load ends, AfterDataLoaded binds the search control to the controller.
' AfterRowAdded fills default values into each new row. Change tracking and saving go straight to
' the controller, so LoadData has to run before HasChanges or SaveData is used.
Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.Common
Imports CAIRS.ControlUtilities.TabController
Imports CAIRS.WarningManager
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS
Imports Unique.Framework

Public Class FrmListTimeSlips
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm

#Region " Private Members "
    Private m_workOrderGUID As Guid '#CDC Parent record guid
    Private m_CurrentWorkCenterGUID As Guid
#End Region

#Region " Public Members "

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Text = "Time Slips Log"
    End Sub
    Private WithEvents m_treeTimeSlips As UniqueGridTreeController
    ''' <summary>
    ''' Set by the caller before rows are added; while it is Guid.Empty, new rows get no work center
    ''' from this form.
    ''' </summary>
    Public Property CurrentWorkCenterGUID() As Guid
        Get
            Return m_CurrentWorkCenterGUID
        End Get
        Set(ByVal value As Guid)
            m_CurrentWorkCenterGUID = value
        End Set
    End Property
    ''' <summary>
    ''' returns true if this component has changes data 
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            Return m_treeTimeSlips.HasChanges
        End Get
    End Property

    Public Function LoadData(ByVal workOrderGUID As Guid) As Boolean Implements IStandardDataForm.LoadData
        'Init the search control
        SearchTimeSlips.InitControl(Nothing, "", True, True)
        ' Releases the controller from an earlier LoadData call before a new one is attached to
        ' the same grid, so a reload replaces the old controller.
        ObjectHelper.DisposeExistingObject(m_treeTimeSlips)
        m_treeTimeSlips = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdTimeSlips.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Actions.WorkOrderLogTime, "Log Entries"))
        ' The load is asynchronous, so True only means it has started; the search control is bound
        ' later, in AfterDataLoaded.
        m_treeTimeSlips.LoadDataAsync(workOrderGUID)
        Return True
    End Function


#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Save the time slips
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        Return m_treeTimeSlips.SaveData()
    End Function

    ''' <summary>
    ''' LoadData set up the search control with no source; now that data exists, it is rebound to
    ''' the controller.
    ''' </summary>
    Private Sub m_treeTimeSlips_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTimeSlips.AfterDataLoaded
        'Init the search control
        SearchTimeSlips.InitControl(m_treeTimeSlips, False)
    End Sub

    Private Sub m_treeTimeSlips_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeTimeSlips.AfterRowAdded
        ' Stamps each new row with the time it was added and the signed-in user from the
        ' application privileges.
        e.rowManagerForNewRow.UpdateFieldIfFound(WorkOrderLogTime.Fields.Date_Added.ToString, Date.Now)
        e.rowManagerForNewRow.UpdateFieldIfFound(WorkOrderLogTime.Fields.UserGUID.ToString, SystemSetting.Data.ApplicationData.Privileges.UserGUID)

        ' Guid.Empty is the default and means no work center was chosen, so the field is written
        ' only for a real guid.
        If CurrentWorkCenterGUID <> Guid.Empty Then
            e.rowManagerForNewRow.UpdateFieldIfFound(WorkOrderLogTime.Fields.WorkCenterGUID.ToString, m_CurrentWorkCenterGUID)
        End If

        ' Links the new row to the controller's primary search guid as its work order.
        e.rowManagerForNewRow.UpdateFieldIfFound(WorkOrderLogTime.Fields.WorkOrderGUID.ToString, m_treeTimeSlips.PrimarySearchGuid)
    End Sub


#End Region

End Class
