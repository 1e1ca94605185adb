' Gathers the events of three child controls and re-raises them under this control's own event
' names, so a host form can subscribe in one place instead of reaching into the children.
' WorkOrderHeaderTopControl1 supplies the header-field and button events, and the two amcWorkOrder
' grids supply row-update events. The dirty flag is read and written only on the top control, so
' this class has no state of its own.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class WorkOrderHeaderControl

    Public Event WorkFlowSelected(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderDescriptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DueDateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderAltOrderChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event btnWorkOrderClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event amcWorkOrder1Change(ByVal e As RowEventArgs)
    Public Event amcWorkOrder2Change(ByVal e As RowEventArgs)
    ''' <summary>
    ''' No backing field: reads and writes go straight to the top control's ControlIsDirty, so
    ''' setting False here clears the child's own flag.
    ''' </summary>
    Public Property HeaderIsDirty As Boolean
        Get
            Return Me.WorkOrderHeaderTopControl1.ControlIsDirty
        End Get
        Set(value As Boolean)
            Me.WorkOrderHeaderTopControl1.ControlIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' The grid events carry only RowEventArgs with no sender, so subscribers tell the two grids
    ''' apart by which event fires.
    ''' </summary>
    Private Sub amcWorkOrder1_GridAfterRowUpdate(e As RowEventArgs) Handles amcWorkOrder1.GridAfterRowUpdate
        'Forwarding RowEventArgs
        RaiseEvent amcWorkOrder1Change(e)
    End Sub

    Private Sub amcWorkOrder2_GridAfterRowUpdate(e As RowEventArgs) Handles amcWorkOrder2.GridAfterRowUpdate
        'Forwarding RowEventArgs
        RaiseEvent amcWorkOrder2Change(e)
    End Sub

    ''' <summary>
    ''' The sender is passed through unchanged, so handlers get whatever the top control raised
    ''' with, not this header control; the same holds for the handlers below.
    ''' </summary>
    Private Sub WorkOrderHeaderTopControl1_BtnWorkOrderClick(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.BtnWorkOrderClick
        RaiseEvent btnWorkOrderClick(sender, e)
    End Sub

    Private Sub WorkOrderHeaderTopControl1_DueDateChange(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.DueDateChange
        RaiseEvent DueDateChanged(sender, e)
    End Sub

    Private Sub WorkOrderHeaderTopControl1_WorkFlowSelectionChange(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.WorkFlowSelectionChange
        RaiseEvent WorkFlowSelected(sender, e)
    End Sub

    ''' <summary>
    ''' The child's alt number change is re-raised as WorkOrderAltOrderChanged, so subscribers must
    ''' use that name.
    ''' </summary>
    Private Sub WorkOrderHeaderTopControl1_WorkOrderAltNumberChange(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.WorkOrderAltNumberChange
        RaiseEvent WorkOrderAltOrderChanged(sender, e)
    End Sub

    Private Sub WorkOrderHeaderTopControl1_WorkOrderDescriptionChange(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.WorkOrderDescriptionChange
        RaiseEvent WorkOrderDescriptionChanged(sender, e)
    End Sub

    Private Sub WorkOrderHeaderTopControl1_WorkOrderNumberChange(sender As Object, e As EventArgs) Handles WorkOrderHeaderTopControl1.WorkOrderNumberChange
        RaiseEvent WorkOrderNumberChanged(sender, e)
    End Sub

End Class
