' A user control that collects a work order's workflow, order number, alternate number and due
' date. It relays edits and the button click from its inner controls as its own events, and keeps
' a dirty flag. LoadAMC packs the current field text into a one-row DataSet and hands it to
' amcWOHeader, then clears the flag. Resize stretches the fields to follow the control's width.
Imports System.Windows


Public Class ctlWorkOrderInfo
    Inherits System.Windows.Forms.UserControl


    Public Event WorkFlowSelectionChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event WorkOrderDescriptionChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event WorkOrderNumberChange(ByVal sender As Object, e As EventArgs)
    Public Event WorkOrderAltNumberChange(ByVal sender As Object, e As EventArgs)
    Public Event DueDateChange(ByVal sender As Object, e As EventArgs)
    Public Event BtnWorkOrderClick(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' Set to True when the due-date or alternate-number text changes. It is only cleared by
    ''' LoadAMC or by a caller through ControlIsDirty.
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



    ''' <summary>
    ''' The relay handlers pass the inner control's sender and args through unchanged. Subscribers
    ''' therefore receive the child control, not this user control, as sender.
    ''' </summary>
    Private Sub uceWorkFlow_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uceWorkFlow.SelectionChanged
        RaiseEvent WorkFlowSelectionChange(sender, e)
    End Sub

    Private Sub utxWorkOrderDescription_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent WorkOrderDescriptionChange(sender, e)
    End Sub

    Private Sub utxWorkOrderNumber_AfterExitEditMode(sender As Object, e As EventArgs) Handles utxWorkOrderNumber.AfterExitEditMode
        RaiseEvent WorkOrderNumberChange(sender, e)
    End Sub

    Private Sub utxAltOrderNumber_AfterExitEditMode(sender As Object, e As EventArgs) Handles utxAltOrderNumber.AfterExitEditMode
        RaiseEvent WorkOrderAltNumberChange(sender, e)
    End Sub

    Private Sub btnWorkOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWorkOrder.Click
        RaiseEvent BtnWorkOrderClick(sender, e)
    End Sub


    Private Sub utxDueDate_AfterExitEditMode(sender As Object, e As EventArgs) Handles utxDueDate.AfterExitEditMode
        RaiseEvent DueDateChange(sender, e)
    End Sub

    ''' <summary>
    ''' The DueDate column is typed DateTime, so utxDueDate.Text is stored as a date, or as DBNull
    ''' when it is not a date. WorkFlow is read from the hidden utxWorkFlowSelection, not from the combo, and
    ''' Description and PortalRequest are left as DBNull.
    ''' </summary>
    Public Sub LoadAMC()

        Dim dt As DataTable = New DataTable
        dt.Columns.Add("WorkFlow", GetType(System.String))
        dt.Columns.Add("OrderNumber", GetType(System.String))
        dt.Columns.Add("AltOrderNumber", GetType(System.String))
        dt.Columns.Add("DueDate", GetType(System.DateTime))
        dt.Columns.Add("Description", GetType(System.String))
        dt.Columns.Add("PortalRequest", GetType(System.String))

        Dim dr As DataRow = dt.NewRow

        dr("WorkFlow") = utxWorkFlowSelection.Text
        dr("OrderNumber") = utxWorkOrderNumber.Text
        dr("AltOrderNumber") = utxAltOrderNumber.Text
        Dim dueDate As DateTime
        ' TryParse uses the current culture. Empty or unparseable text such as "abc" falls to the
        ' DBNull branch rather than throwing.
        If DateTime.TryParse(utxDueDate.Text, dueDate) Then
            dr("DueDate") = dueDate
        Else
            dr("DueDate") = DBNull.Value
        End If
        dt.Rows.Add(dr)

        Dim myDS As DataSet = New DataSet
        myDS.Tables.Add(dt)

        amcWOHeader.Initialize(myDS, 0, False)
        ' The flag is cleared only after the snapshot is handed over, so it reflects edits made
        ' since this load.
        Me.ControlIsDirty = False
        SetupToolTip()

    End Sub

    Private Sub SetupToolTip()

        ToolTipMgr.InitialDelay = 500
        ' Keeps tips up for 32,767 ms, the longest the native tooltip allows, replacing the
        ' designer's 15,000. This runs on Load and again after each LoadAMC.
        ToolTipMgr.AutoPopDelay = 32767
        ToolTipMgr.Active = True

    End Sub

    Private Sub ctlWorkOrderInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupToolTip()
    End Sub

    Private Sub utxDueDate_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles utxDueDate.TextChanged
        Me.ControlIsDirty = True
    End Sub

    Private Sub utxAltOrderNumber_TextChanged(sender As Object, e As EventArgs) Handles utxAltOrderNumber.TextChanged
        Me.ControlIsDirty = True
    End Sub

    Private Sub ctlWorkOrderInfo_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' All widths are measured from uceWorkFlow's left edge. For example, with Width 400 and
        ' Left 12, swidth is 388 and iSize is 368. A field starting at 12 then ends at 380,
        ' leaving 20 pixels to the right edge.
        Dim leftMargin As Integer = uceWorkFlow.Left
        Dim swidth As Integer = Me.Width - leftMargin
        ' A control narrower than Left + 20 gives a zero or negative iSize.
        Dim iSize As Integer = swidth - 20

        uceWorkFlow.Width = iSize
        utxAltOrderNumber.Width = iSize
        utxDueDate.Width = iSize
        utxWorkFlowSelection.Width = iSize
        utxWorkOrderNumber.Width = iSize

    End Sub


End Class
