' Shows one billing summary project: its date range and site links decide which bill records are
' counted, totalled and listed. Loading a project fetches its site associations, then
' RefreshAddModifyCtrl writes the count and total into the detail row and LoadGridController
' rebuilds the bills grid. RunProject repeats those two steps for a supplied site table. Both
' steps read the range from cells 4 and 5 through FromDate and ToDate. m_treeBills is disposed
' before each rebuild and when the form is disposed.
Imports CAIRS.ControlUtilities
Imports Unique.UtilityBase
Imports Unique.CoreBase.ActionBase
Imports CAIRS.Validation
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.Export
Class FrmBillingFinancialSummaryDetail
    Inherits FrmGenericEditDetails
    ''' <summary>
    ''' Shared across instances, so each new form built through the public constructor replaces it
    ''' for all of them.
    ''' </summary>
    Private Shared m_actions As Unique.CAIRS.Common.Actions.UFSummaryProject

    Private WithEvents m_treeBills As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private schUFSummary As New Unique.CAIRS.Common.Schema.View.UFFinancialSummary
    Private fldDate As String = schUFSummary.Fn(Unique.CAIRS.Common.Schema.View.UFBaseSummary.Fields.Bill_To_Date)
    Private fldSiteGUID As String = schUFSummary.Fn(Unique.CAIRS.Common.Schema.View.UFBaseSummary.Fields.SiteGUID)


#Region "Load Data Methods"

    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.UFSummaryProject, deleteFunction, True)
        m_actions = New Unique.CAIRS.Common.Actions.UFSummaryProject

        Me.InitializeComponent()
        ' Points the base class's amcDetails field at the derived subform control whose GridRow
        ' cells the rest of this form reads and writes.
        Me.amcDetails = Me.amcSubFormDerived

    End Sub
    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.UFSummaryProject)

        Me.InitializeComponent()

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Cells 2 and 3 hold the bill count and total amount that RefreshAddModifyCtrl computes,
        ' so they are not editable.
        Me.amcSubFormDerived.GridRow.Cells(3).Column.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        Me.amcSubFormDerived.GridRow.Cells(2).Column.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

        Dim mstGetSiteAssoc As New Unique.Utilities.ModelState("UFSummaryProjectSiteAssoc.LIST")
        mstGetSiteAssoc.HashTable.Add("ProjectGUID", detailRecordGuid)
        WinController.TransferControl(mstGetSiteAssoc)

        ' TransferControl returns the association rows in the model's hash table under the
        ' "DataSet" key; only the first table is used.
        Dim dsSiteAssoc As DataSet = mstGetSiteAssoc.HashTable("DataSet")
        RefreshAddModifyCtrl(dsSiteAssoc.Tables(0))
        LoadGridController(dsSiteAssoc.Tables(0))
        Return True

    End Function
    ''' <summary>A new project's range is not typed yet (its dates are empty): it reads as today's.</summary>
    Public ReadOnly Property FromDate() As DateTime
        Get
            Return MakeIt_From_Date(Unique.Utilities.ConvHelper.TryDate(amcSubFormDerived.GridRow.Cells(4).Value, Today))
        End Get
    End Property
    Public ReadOnly Property ToDate() As DateTime
        Get
            Return MakeIt_To_Date(Unique.Utilities.ConvHelper.TryDate(amcSubFormDerived.GridRow.Cells(5).Value, Today))
        End Get
    End Property
    Public ReadOnly Property ProjectName() As String
        Get
            Return amcSubFormDerived.GridRow.Cells(1).Value
        End Get
    End Property
    Private Function MakeIt_From_Date(ByVal frmDate As DateTime) As DateTime
        Return CDate(frmDate.ToShortDateString)
    End Function
    ''' <summary>
    ''' Stretches the day to its last tick: a to-date of day D at any time becomes D
    ''' 23:59:59.9999999, so filters using "&lt;=" include the whole day.
    ''' </summary>
    Private Function MakeIt_To_Date(ByVal toDate As DateTime) As DateTime
        Dim dTemp As DateTime = CDate(toDate.ToShortDateString)
        dTemp = dTemp.AddDays(1)
        Return dTemp.AddTicks(-1)
    End Function
    Private Sub FrmBillCycleHistoryDetail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not m_treeBills Is Nothing Then m_treeBills.Dispose()
    End Sub
    Friend Sub RunProject(ByVal dtSiteAssoc As DataTable)
        If Not m_treeBills Is Nothing Then m_treeBills.Dispose()
        RefreshAddModifyCtrl(dtSiteAssoc)
        LoadGridController(dtSiteAssoc)
    End Sub
    Private Sub LoadGridController(ByVal dtSiteAssoc As DataTable)
        If Not m_treeBills Is Nothing Then m_treeBills.Dispose()
        ' With both dates empty the range is a single full day, so this branch is taken only when
        ' the typed from-date falls after the to-date.
        If FromDate > ToDate Then
            Me.grdBills.ClearGridContents("(This is a new billing cycle.  There are no bills to load.)", True)
            Me.srchBills.ShowSearchOptions = False
        Else
            Me.m_treeBills = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdBills.uGrid, _
                                                            New Generic.UniqueActionSet("BillExecution.LIST.BillingCombinedFinancialSummary", Nothing, Nothing, Nothing, Nothing, Me.srchBills.BannerLabelText))
            Dim ls As New List(Of Unique.Utilities.UniqueModelStateItem)

            Dim grpSearch As New Unique.Utilities.Search.Group(SearchOperator.AND)

            Dim grpDate As New Unique.Utilities.Search.Group(SearchOperator.AND)
            ' Both bounds are inclusive, and FromDate is midnight while ToDate is the end of its
            ' day.
            grpDate.AddItemToSearch(New Unique.Utilities.Search.Item(fldDate, ">=", FromDate, DbType.Date, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            grpDate.AddItemToSearch(New Unique.Utilities.Search.Item(fldDate, "<=", ToDate, DbType.Date, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            grpSearch.AddGroupToSearch(grpDate)
            ' An empty association table adds no site filter, so every site's bills within the
            ' date range are loaded.
            If dtSiteAssoc.Rows.Count > 0 Then grpSearch.AddGroupToSearch(SiteSearchGroup(dtSiteAssoc))

            ls.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", grpSearch, DbType.Object, False))
            ' When LoadData returns False the search panel stays hidden and InitControl is not
            ' called.
            If m_treeBills.LoadData(ls) Then
                Me.srchBills.ShowSearchOptions = True
                Me.srchBills.InitControl(Me.m_treeBills, False)

            Else
                Me.srchBills.ShowSearchOptions = False
            End If
            ' Setup grid, hide the siteguid column and so on...
            Me.grdBills.uGrid.DisplayLayout.Bands(0).Columns.Item(fldSiteGUID).Hidden = True
        End If

    End Sub
    Private Function SiteSearchGroup(ByVal dtSiteAssoc As DataTable) As Unique.Utilities.Search.Group
        ' OR-ed so a bill matches any one associated site; the caller ANDs this group with the
        ' date group.
        Dim grpSearchSites As New Unique.Utilities.Search.Group(SearchOperator.[OR])
        Dim schSiteAssoc As New Unique.CAIRS.Common.Schema.UFSummaryProjectSiteAssoc
        ' The GUID column name comes from the association schema, but each item compares it
        ' against fldSiteGUID from the summary view.
        Dim fieldSiteGuid As String = schSiteAssoc.Fn(Unique.CAIRS.Common.Schema.UFSummaryProjectSiteAssoc.Fields.SiteGUID)

        For Each Row As DataRow In dtSiteAssoc.Rows
            grpSearchSites.AddItemToSearch(New Unique.Utilities.Search.Item(fldSiteGUID, "=", Unique.Utilities.GuidHelper.ObjectToGuid(Row.Item(fieldSiteGuid)), DbType.Guid))
        Next

        Return grpSearchSites
    End Function
    Private Sub RefreshAddModifyCtrl(ByVal dtSiteAssoc As DataTable)
        Dim model As New Unique.Utilities.ModelState("UFSummaryProject.LIST.GetCountAndSumFSummaryInTheRange")
        model.HashTable.Add("FromDate", FromDate.ToShortDateString)
        ' Unlike FromDate, the end bound keeps its time of day (to whole seconds), so the server
        ' receives the end of the day rather than midnight.
        model.HashTable.Add("ToDate", ToDate.ToShortDateString & Space(1) & ToDate.ToLongTimeString)
        model.HashTable.Add("DataTable", dtSiteAssoc)

        WinController.TransferControl(model)

        ' A DBNull result, such as when no summary rows fall in the range, is shown as zero.
        If model.HashTable("Total_Amount") Is DBNull.Value Then
            amcSubFormDerived.GridRow.Cells(3).Value = 0
        Else
            amcSubFormDerived.GridRow.Cells(3).Value = CDbl(model.HashTable("Total_Amount"))
        End If
        If model.HashTable("HowMany") Is DBNull.Value Then
            amcSubFormDerived.GridRow.Cells(2).Value = 0
        Else
            amcSubFormDerived.GridRow.Cells(2).Value = CInt(model.HashTable("HowMany"))
        End If

    End Sub
    Private Sub m_treeBills_AfterDataBlockLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterDataBlockLoadedEventArgs) Handles m_treeBills.AfterDataBlockLoaded
        ' Setup grid, hide the siteguid column and so on...
        Me.grdBills.uGrid.DisplayLayout.Bands(0).Columns.Item(fldSiteGUID).Hidden = True
    End Sub
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' Exports the bills grid's tree controller under the title "Financial Summary", after
        ' whatever the base class adds.
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treeBills, "Financial Summary"))
    End Sub
#End Region

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Always reports changes, whatever has been edited.
            Return True
        End Get
    End Property
End Class
