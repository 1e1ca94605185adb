' Shows and edits one billing cycle plan for the account type passed to the constructor. LoadList
' sends an asynchronous list command, and its completion handler fills two grids from the returned
' DataSet. One grid is a card view of the plan's properties. The other holds the plan's dates,
' built from that same property item and the row values. Both bound lists write into m_dsLoad, the
' DataSet that HasChanges checks and DoSave sends back as one update. After a successful save, the
' form reloads everything.
Imports Unique.CAIRS.Common.Schema.BillingAccount
Imports System.Drawing
Imports System.Windows.Forms
Imports Unique.CAIRS.Common
Imports System.Resources

Public Class FrmBillingCyclePlanDetail
    Inherits FrmGenericListDetails

    Private WithEvents m_grdPlan As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_grdProperties As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type
    Private m_lstProperties As BillingCyclePlanBinding.PlanPropertyList
    Private m_lstBinding As BillingCyclePlanBinding.CyclePlanDateList

    Private m_dsLoad As DataSet
    Public Sub New(ByVal p_accountType As Account_Type)
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingCyclePlan, Nothing), False, False)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_accountType = p_accountType

        ' These WithEvents fields hold the inner UltraGrids, so the Handles clauses below attach
        ' the key handlers. The base form is also given the date grid and its search control.
        m_grdPlan = grdPlanDates.uGrid
        m_grdProperties = grdPlanProperties.uGrid
        MyBase.GridControl1 = grdPlanDates
        MyBase.GridSearchControl1 = srchPlanDates
    End Sub
#Region "Load"
    ''' <summary>
    ''' Returns True as soon as the command starts, before any data arrives. The grids are filled
    ''' later in LoadList_AsyncCommandEnded.
    ''' </summary>
    Public Overrides Function LoadList() As Boolean
        grdPlanDates.BeforeLoadData()
        Dim act As New Unique.CoreBase.Root.GeneralCommandBase("BillingCyclePlan.LIST", "Loading Billing Cycle Plan")
        ' The account type given to the constructor is sent under the "IsOfficial" key.
        act.ModelState.HashTable("IsOfficial") = m_accountType
        AddHandler act.AsyncCommandEnded, AddressOf LoadList_AsyncCommandEnded
        act.PerformActionAsync()
        Return True
    End Function
    Private Sub LoadList_AsyncCommandEnded(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs)
        Dim act = e.TransferCommand
        ' The handler detaches itself, so repeated loads do not stack handlers on commands that
        ' have already run.
        RemoveHandler act.AsyncCommandEnded, AddressOf LoadList_AsyncCommandEnded

        ' The form may have been closed while the command was running, so nothing is touched after
        ' disposal.
        If Me.IsDisposed Then Exit Sub

        grdPlanDates.AfterLoadData()
        If act.ModelState.Exception IsNot Nothing Then
            grdPlanDates.LoadException = act.ModelState.Exception
            Exit Sub
        End If

        m_dsLoad = act.ModelState.HashTable("DataSet")

        Dim tblBillCyclePlan = New Helpers.Table.Billing.CyclePlan(m_dsLoad)
        Dim lstValues = tblBillCyclePlan.GetAllRowValues()
        ' The property list is built from the first row of values, so the command must return at
        ' least one row.
        m_lstProperties = New BillingCyclePlanBinding.PlanPropertyList(lstValues(0))

        grdPlanProperties.uGrid.ResetLayouts()
        Displays.ApplyStandardGridAppearance(grdPlanProperties.uGrid)

        Displays.ApplyStandardCardViewProperties(grdPlanProperties.uGrid.Rows.Band, False, True)
        grdPlanProperties.DataSource = m_lstProperties
        grdPlanProperties.uGrid.Rows.Band.CardView = True
        grdPlanProperties.SetEditabilityAfterDataLoaded(New Unique.CAIRS.Common.Actions.BillingCyclePlan())

        ' The date list takes the first property item together with every row value, so both grids
        ' bind to data from the same plan.
        m_lstBinding = New BillingCyclePlanBinding.CyclePlanDateList(m_lstProperties.Item(0), lstValues)
        grdPlanDates.DataSource = m_lstBinding
        grdPlanDates.SetPropertiesAfterDataLoaded()
        grdPlanDates.SetEditabilityAfterDataLoaded(New Unique.CAIRS.Common.Actions.BillingCyclePlan())

        m_lstBinding.SetupMonthDropdowns(m_grdPlan)
        m_grdPlan.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
    End Sub
    Public Overrides Function LoadData(ByVal searchGuid As System.Guid) As Boolean
        Return LoadList()
    End Function
#End Region


    Private Sub m_grdPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_grdPlan.KeyDown
        Displays.ManageGridKeyDownEvent(m_grdPlan, sender, e, False)
    End Sub

    Private Sub m_grdPlan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_grdPlan.KeyPress
        Displays.ManageGridKeyPressEvent(m_grdPlan, sender, e)
    End Sub

    Private Sub m_grdProperties_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_grdProperties.KeyDown
        Displays.ManageGridKeyDownEvent(m_grdProperties, sender, e, False)
    End Sub

    Private Sub m_grdProperties_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_grdProperties.KeyPress
        Displays.ManageGridKeyPressEvent(m_grdProperties, sender, e)
    End Sub

    Public Sub SetDateRangesToNewFiscalYear(ByVal newFiscalYearStartDate As Date)
        ' Any open cell edit is committed first, so a value still being typed is not overwritten
        ' or lost.
        If CompleteEditIfInEditMode(m_grdPlan) = False Then
            DisplayMessage.ShowMessage("Please complete editing before making this change.", _
                                       MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        ' Each item starts one month after the previous one: the first gets the given date, the
        ' second that date plus one month, and so on. Each month is added to the date just
        ' assigned, not to the original.
        For Each dateItem In m_lstBinding
            dateItem.StartDate = newFiscalYearStartDate
            newFiscalYearStartDate = DateAdd(DateInterval.Month, 1, newFiscalYearStartDate)
        Next
    End Sub
    ''' <summary>
    ''' Returns False if the grid refuses to leave edit mode or throws. In the throwing case the
    ''' error is shown first. A grid with no active cell, or one not in edit mode, counts as
    ''' complete.
    ''' </summary>
    Private Function CompleteEditIfInEditMode(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid) As Boolean
        Try
            grd.UpdateData()
            Dim activeCell = grd.ActiveCell
            If activeCell Is Nothing Then Return True
            If activeCell.IsInEditMode = False Then Return True
            If grd.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode) = False Then Return False
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    Public Sub SetDateRangesToNewFiscalYearBasedOnFirstItem()
        If CompleteEditIfInEditMode(m_grdPlan) = False Then
            DisplayMessage.ShowMessage("Please complete editing before making this change.", _
                                       MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        ' Uses the first date item's start as the new base, so the list must not be empty.
        SetDateRangesToNewFiscalYear(m_lstBinding(0).StartDate)
    End Sub
#Region "Save"
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' This is Nothing before the first load and right after a successful save. In both
            ' cases there is nothing to save.
            If m_dsLoad Is Nothing Then Return False
            ' If grid edits cannot be pushed into the bound data, the form reports changes, so the
            ' pending bad edit is not dropped as unchanged. No error is shown from the property
            ' getter.
            If UpdatePendingChangesFromGrid(False) = False Then Return True
            Return m_dsLoad.HasChanges()
        End Get
    End Property
    Protected Overrides Function DoSave() As Boolean
        If HasChanges() = False Then Return True
        If UpdatePendingChangesFromGrid(True) = False Then Return False
        Dim model As New Unique.Utilities.ModelState("BillingCyclePlan.UPDATE")
        model.HashTable("DataSet") = m_dsLoad
        If WinController.TransferControl(model, Me) Then
            ' m_dsLoad is cleared before the reload, so HasChanges returns False until the new
            ' data arrives.
            m_dsLoad = Nothing
            LoadList()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Commits both grids' pending cell values into their bound lists. It returns False on any
    ''' exception, and shows it only when showError is set.
    ''' </summary>
    Private Function UpdatePendingChangesFromGrid(ByVal showError As Boolean) As Boolean
        Try
            m_grdPlan.UpdateData()
            m_grdProperties.UpdateData()
        Catch ex As Exception
            If showError Then
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End If
            Return False
        End Try
        Return True
    End Function
#End Region

    Public Overrides Function ReloadData() As Boolean
        Return LoadList()
    End Function

    ''' <summary>
    ''' Adds the plan dates grid to the export, captioned with the action set's custom caption, or
    ''' an empty caption when there is no action set.
    ''' </summary>
    Protected Overloads Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        Dim caption = String.Empty
        If m_actionSet IsNot Nothing Then caption = m_actionSet.CustomCaption
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_grdPlan, caption))
    End Sub
End Class
