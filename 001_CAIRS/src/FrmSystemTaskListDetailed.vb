''' <summary>
''' Edits one task group together with its list of tasks. The base details form loads and saves the
''' group record through the SystemTaskListGroups actions. After it loads, LoadDetails_AfterLoad
''' builds a grid-tree controller over GridControl1 that lists that group's tasks. The tasks are
''' saved only after the group has been saved, and HasChanges reports changes in either the group or
''' its tasks. m_treeController is set only in LoadDetails_AfterLoad, so the load must run before
''' saving, validating or reading HasChanges. Otherwise those members would dereference Nothing.
''' </summary>
Public Class FrmSystemTaskListDetailed
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Supplies the task band with its list, insert, update and delete action keys, a factory that
    ''' stamps new rows with the group, and a dialog on double-click.
    ''' </summary>
    Private Class TasksBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager
        Public Sub New(p_taskGroupGuid As Guid)
            ' The group guid goes only into the factory, so every row created through this manager
            ' is tied to that one group.
            MyBase.New(MyActionSet(), New TasksFactory(p_taskGroupGuid))
        End Sub

        Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
            Return New ControlUtilities.Generic.UniqueActionSet("SystemTaskListTasks.LIST", Nothing, "SystemTaskListTasks.INSERT", "SystemTaskListTasks.UPDATE", "SystemTaskListTasks.DELETE", Nothing)
        End Function

        Friend Overrides Sub DoubleClickRow(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
            ' The dialog gets the data row behind the clicked grid row, and Using disposes it once
            ' ShowDialog returns.
            Using taskForm As New FrmReportToUnique(e.RowManager.RelatedDataRow())
                taskForm.ShowDialog()
            End Using
        End Sub

        Private Class TasksFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory
            ''' <summary>
            ''' The group key copied into each new task row.
            ''' </summary>
            Private tf_taskGroupGuid As Guid

            Public Sub New(p_taskGroupGuid As Guid)
                tf_taskGroupGuid = p_taskGroupGuid
            End Sub

            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                ' The base creates the row manager, and then two fields are filled in: the owning
                ' group's key and the current user's id from the application privileges.
                Dim rowMgr = MyBase.CreateRowManagerForNewRow(newRow)
                Dim tritripTaskList As New Unique.CAIRS.Common.Schema.SystemTaskListTasks
                'record has already been saved. We just need to fill in some values
                rowMgr.UpdateFieldIfFound(tritripTaskList.Fn(Unique.CAIRS.Common.Schema.SystemTaskListTasks.Fields.SystemTaskListPrimaryKey), tf_taskGroupGuid)
                rowMgr.UpdateFieldIfFound(tritripTaskList.Fn(Unique.CAIRS.Common.Schema.SystemTaskListTasks.Fields.UserId), Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID)
                Return rowMgr
            End Function
        End Class
    End Class

    ''' <summary>
    ''' The base form receives the group action set, so the group record itself is handled by the
    ''' base class.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.SystemTaskListGroups), Nothing, False)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MyBase.amcDetails = amcSubFormDerived
    End Sub

    Dim m_taskGroupGuid As Guid
    Dim m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Protected Overrides Function LoadDetails_AfterLoad(taskGroupGuid As Guid) As Boolean
        m_taskGroupGuid = taskGroupGuid
        ' A new controller is built on every load and replaces any earlier one, so it always
        ' points at the group just loaded.
        m_treeController = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(GridControl1.UltraGrid, New TasksBandManager(taskGroupGuid))
        m_treeController.PrimaryBand.BandCaption = "Tasks"

        ' Whatever LoadData returns becomes the load result for this form.
        Return m_treeController.LoadData(m_taskGroupGuid)
    End Function

    Private Sub GridControl1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.Load

    End Sub

    Private Sub amcSubFormDerived_Load(ByVal sender As Object, ByVal e As EventArgs) Handles amcSubFormDerived.Load

    End Sub

    Public Overrides Function NewRecord(ByVal parentSearchGuid As System.Guid) As Boolean
        Return MyBase.NewRecord(parentSearchGuid)
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' The tasks are saved in this after-save step, and a False from SaveData becomes the save
        ' result.
        Return m_treeController.SaveData()
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' OrElse stops at the first True, so the task grid is only asked for changes when the
            ' group itself has none.
            Return MyBase.HasChanges OrElse m_treeController.HasChanges
        End Get
    End Property

    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Dim OK As Boolean = True
        ' The check counts the rows currently in the grid, so tasks that were added but not yet
        ' saved still count.
        If m_treeController.m_ultraGridControl.Rows.Count = 0 Then
            'there are no tasks for this group. Let them know
            If DisplayMessage.ShowMessage("You have not specified any tasks for this group. Do you want to add any now?", MsgBoxStyle.YesNo, "No Tasks for this Group") = MsgBoxResult.Yes Then
                ' Answering Yes makes validation return False so the user can add tasks. Answering
                ' No leaves OK True and validation passes with no tasks.
                OK = False
            End If
        End If
        Return OK
    End Function

End Class
