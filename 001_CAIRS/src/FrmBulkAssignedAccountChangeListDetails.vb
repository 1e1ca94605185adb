' Loads a searchable list through a tree controller, then builds an account grid in the sub form
' from a model state that WinController fills. SelectedView picks which model state key is
' requested, so it must be called before LoadList. That grid only exists after the list has
' loaded. Its cell events are forwarded to an AccountHelper set up with the same model state. The
' text of the last search is also kept so other code can read it.
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.UIHelper.Account


Public Class FrmBulkAssignedAccountChangeListDetails
    Inherits FrmGenericListDetails

    Private m_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type

    ''' <summary>
    ''' Set in CreateTreeController; declared WithEvents so handlers can be attached to it.
    ''' </summary>
    Private WithEvents m_AssignedAccountTreeController As UniqueGridTreeController
    ''' <summary>
    ''' Assigned only in InitializeAMC, so the handlers below receive no events before the list has
    ''' loaded.
    ''' </summary>
    Private WithEvents m_grdAccounts As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend m_AccountHelper As AccountHelper
    ''' <summary>
    ''' Default False requests the assigned list; True requests the unassigned one.
    ''' </summary>
    Private m_viewAsUnassign As Boolean = False

    Public Sub New(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.New(p_actionSet, False, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcSubFormDerived.BannerImage = My.Resources.Images.BA_Assign_32

        ' The base class works through these general fields, so the designer's controls are mapped
        ' onto them.
        GridControl1 = CustomGridControl
        GridSearchControl1 = CustomSearchControl
        FormLayoutUltraDockManager = UltraDockManager1

    End Sub


    Public Sub SelectedView(ByVal IsUnassignView As Boolean)
        m_viewAsUnassign = IsUnassignView
    End Sub

    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        InitializeAMC()

        Return True
    End Function

    Public Overrides Function LoadList(ByVal customParameters As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem)) As Boolean
        ' Goes through the overridden CreateTreeController, so every call replaces the stored
        ' controller with a new one.
        m_treeController = CreateTreeController(GridControl1.UltraGrid, m_actionSet)

        ' If search setup or loading fails, False is returned and the account grid is never built.
        If LoadList_InitSearchControl() = False Then
            Return False
        ElseIf m_treeController.LoadData(customParameters) Then
            ' TreeController.LoadData always loads active billing accounts, so no filtering is needed here.
            Return LoadList_AfterDataLoaded()
        Else
            Return False
        End If

    End Function


#Region "Setting the AMC"
    Private Sub InitializeAMC()
        m_AccountHelper = New AccountHelper
        Dim ms As ModelState = GetModelStateForAMC()

        amcSubFormDerived.Initialize(ms, 0, Nothing)
        m_grdAccounts = amcSubFormDerived.TheGrid
        ' Gets the same model state instance that initialized the sub form, so the helper and the
        ' grid share one data set.
        m_AccountHelper.InitializeForAccount(Me, Guid.Empty, m_grdAccounts, ms)
    End Sub

    Friend Sub ShowEndDate()
        ' Needs InitializeAMC to have run first, because before that m_grdAccounts is Nothing.
        m_grdAccounts.DisplayLayout.Bands(0).Columns(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.THRU_DATE.ToString).Hidden = False
    End Sub

    Private Function GetModelStateForAMC() As ModelState
        Dim ms As ModelState
        If m_viewAsUnassign Then
            ms = New ModelState("BilledAssignmentAccount.LIST.Unassigned")
        Else
            ms = New ModelState("BilledAssignmentAccount.LIST")
        End If

        WinController.TransferControl(ms)

        ' TransferControl must leave a DataSet under the "DataSet" key, and only its first table
        ' is adjusted.
        Dim ds As DataSet = DirectCast(ms.HashTable("DataSet"), DataSet)
        Dim table As DataTable = ds.Tables(0)

        ' Lets rows leave the end date empty.
        table.Columns(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.THRU_DATE.ToString).AllowDBNull = True

        Return ms
    End Function
#End Region ' "Setting the AMC"


    Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As UniqueGridTreeController
        m_AssignedAccountTreeController = MyBase.CreateTreeController(grid, p_actionSet)
        m_AssignedAccountTreeController.UseSearchOnDemand = True
        Return m_AssignedAccountTreeController
    End Function

#Region "Handle Changes in Grid"
    ''' <summary>
    ''' Each handler passes the grid event straight to the helper, which holds the editing rules.
    ''' </summary>
    Private Sub m_grdAccounts_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grdAccounts.AfterCellUpdate
        m_AccountHelper.AfterCellUpdate(sender, e)
    End Sub

    Private Sub m_grdAccounts_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_grdAccounts.BeforeCellActivate
        m_AccountHelper.BeforeCellActivate(sender, e)
    End Sub

    Private Sub m_grdAccounts_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_grdAccounts.BeforeCellListDropDown
        m_AccountHelper.ManageBeforeCellDropdown(sender, e)
    End Sub

#End Region

#Region "Keep track of last search text"
    Dim m_lastSearchedText As String
    Private Sub CustomSearchControl_AfterSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomSearchControl.AfterSearch
        'Keep track of last search text
        m_lastSearchedText = CustomSearchControl.SearchText
    End Sub

    ''' <summary>
    ''' Returns Nothing until the first search has finished.
    ''' </summary>
    Friend Function LastSearchedText() As String
        Return m_lastSearchedText
    End Function
#End Region 'Keep track of last search text

End Class
