' A user control that re-raises its child editors' events as its own public events, so a host can
' react without wiring to the inner controls. Field edits are reported only when the user leaves a
' field, while text changes in the description, due date and alternate number mark the control
' dirty. LoadAMC copies the displayed values into a one-row DataSet, passes it to amcWOHeader,
' then clears the dirty flag and refreshes the tooltips. SetupToolTip runs on Load and again after
' each LoadAMC.
Imports Infragistics.Win.UltraWinEditors

Public Class WorkOrderHeaderTopControl

    Public Event WorkFlowSelectionChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderDescriptionChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderNumberChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event WorkOrderAltNumberChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DueDateChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event BtnWorkOrderClick(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Set by three TextChanged handlers and cleared only at the end of LoadAMC; this class never
    ''' reads it, so the host decides how to act on it.
    ''' </summary>
    Private m_ControlIsDirty As Boolean

    Public Property ControlIsDirty() As Boolean
        Get
            Return m_ControlIsDirty
        End Get
        Set(ByVal value As Boolean)
            m_ControlIsDirty = value
        End Set
    End Property


    Private Sub uceWorkFlow_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uceWorkFlow.SelectionChanged
        RaiseEvent WorkFlowSelectionChange(sender, e)

    End Sub

    ''' <summary>
    ''' Raising on exit from edit mode rather than on every keystroke gives the host one
    ''' notification per edit session.
    ''' </summary>
    Private Sub utxWorkOrderDescription_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxWorkOrderDescription.AfterExitEditMode
        RaiseEvent WorkOrderDescriptionChange(sender, e)
    End Sub

    Private Sub utxWorkOrderNumber_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxWorkOrderNumber.AfterExitEditMode
        RaiseEvent WorkOrderNumberChange(sender, e)
    End Sub

    Private Sub btnWorkOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWorkOrder.Click
        RaiseEvent BtnWorkOrderClick(sender, e)
    End Sub

    Private Sub utxDueDate_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxDueDate.AfterExitEditMode
        RaiseEvent DueDateChange(sender, e)
    End Sub

    Private Sub utxAltOrderNumber_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles utxAltOrderNumber.AfterExitEditMode
        RaiseEvent WorkOrderAltNumberChange(sender, e)
    End Sub


    Public Sub LoadAMC()

        Dim dtHeader As New DataTable
        dtHeader.Columns.Add("WorkFlow", GetType(System.String))
        dtHeader.Columns.Add("OrderNumber", GetType(System.String))
        dtHeader.Columns.Add("DueDate", GetType(System.DateTime))
        dtHeader.Columns.Add("Description", GetType(System.String))
        dtHeader.Columns.Add("PortalRequest", GetType(System.String))


        Dim rowHead As DataRow = dtHeader.NewRow
        rowHead.Item("WorkFlow") = utxWorkFlowSelection.Text
        rowHead.Item("OrderNumber") = utxWorkOrderNumber.Text
        ' A blank due date becomes DBNull because the column is typed DateTime; other text is
        ' converted by the column on assignment, and text that is not a valid date makes the
        ' assignment throw.
        If String.IsNullOrWhiteSpace(utxDueDate.Text) Then
            rowHead.Item("DueDate") = DBNull.Value
        Else
            rowHead.Item("DueDate") = utxDueDate.Text
        End If
        rowHead.Item("Description") = utxWorkOrderDescription.Text
        rowHead.Item("PortalRequest") = utxPortalRequest.Text
        dtHeader.Rows.Add(rowHead)

        Dim ds As New DataSet
        ds.Tables.Add(dtHeader)
        amcWOHeader.Initialize(ds, 0, False)

        ' Reset after the hand-off, so the control reads as clean right after a load.
        ControlIsDirty = False

        'tool tip on description
        SetupToolTip()

    End Sub

    Private Sub SetupToolTip()

        ' The tooltip holds the text as it is now, so later edits show only after SetupToolTip
        ' runs again.
        Dim strVal As String = utxWorkOrderDescription.Text
        ToolTipMgr.SetToolTip(utxWorkOrderDescription, strVal)

        'tool tip on portal
        strVal = utxPortalRequest.Text
        ToolTipMgr.SetToolTip(utxPortalRequest, strVal)

        ' The tooltip appears after 500 ms and stays up to 1,500,000 ms (25 minutes), long enough
        ' to read a long description.
        ToolTipMgr.InitialDelay = 500
        ToolTipMgr.AutoPopDelay = 1500000

        ToolTipMgr.Active = True

    End Sub


    Private Sub WorkOrderHeaderTopControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetupToolTip()
    End Sub

    ''' <summary>
    ''' Any text change sets the flag, including text set by code, not only typing.
    ''' </summary>
    Private Sub utxWorkOrderDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utxWorkOrderDescription.TextChanged
        ControlIsDirty = True
    End Sub

    Private Sub utxDueDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utxDueDate.TextChanged
        ControlIsDirty = True
    End Sub

    Private Sub utxAltOrderNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utxAltOrderNumber.TextChanged
        ControlIsDirty = True
    End Sub
End Class
