' Shows billing periods in a summary grid and, once a row stays selected, loads that period's
' billed-history rows into a detail grid, then checks on a background worker whether each row's
' billing report PDF exists on disk. Selecting a summary row starts a 250 ms timer, and details
' load only when the active row is unchanged between ticks. The detail search is the summary
' list's own search group ANDed with the period's fiscal year, bill cycle plan and account
' category. The same search, stored under the "SearchController_SearchGroup" model-state key,
' drives printing the PDFs of checked periods through an external PDF reader and setting or
' clearing their printed and delivered dates. Each long job runs through
' MVPBase.AsyncPresenterHelper, which reports to this form as an IProgressView via the status bar,
' and the form expects to be hosted in FrmBillDeliveryManagerListMain, whose settings give the
' bill-file folder and reader path.
Imports Unique.CAIRS.Common
Imports Microsoft.SqlServer.MessageBox
Imports System.IO
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class FrmBillDeliveryManagerListDetail
    Inherits FrmGenericListDetails
    Implements MVPBase.IProgressView

#Region "Construction, Destruction"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Create a new Bill Delivery Manager list.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public Sub New()
        ' The base list form gets a BillDelivery action set with no caption; the summary grid's
        ' tree controller is later handed back through
        ' CreateTreeController_AfterTreeControllerCreated.
        MyBase.New( _
            New UniqueActionSet( _
                New Unique.CAIRS.Common.Actions.BillDelivery, Nothing), False, False)

        Me.InitializeComponent()

        ' The base class works on GridControl1, so pointing it at grdSummary makes the summary
        ' grid the form's main list; grdDetail is driven only by this form.
        Me.GridControl1 = Me.grdSummary

        ' A second panel is appended after the designer's panels and set to Spring so it takes the
        ' spare width; the progress methods below write only to panel 0.
        Me.stbFormStatus.Panels.Add(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel)
        Me.stbFormStatus.Panels(Me.stbFormStatus.Panels.Count - 1).SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.stbFormStatus.SizeGripVisible = Infragistics.Win.DefaultableBoolean.False

        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

    End Sub

#End Region

#Region "Code to override base class"

    'The base form toolbar manager is not used, so we can make the grid cells readonly. 
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Summary Tree Code"

    Private WithEvents m_treeSummary As GridTreeController.UniqueGridTreeController

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated( _
            ByVal treeController As Global.CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController, _
            ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)

        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        ' Kept in a WithEvents field so m_treeSummary_RowSelected can handle row changes on this
        ' controller.
        Me.m_treeSummary = treeController
        Me.m_treeSummary.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.m_treeSummary.UseLoadOnDemand = False

    End Sub

    ''' <summary>
    ''' Runs whenever the summary list is (re)loaded, so the detail tree built for a previously
    ''' selected period is thrown away and the detail grid shows a placeholder until a new row is
    ''' selected.
    ''' </summary>
    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean

        'Inherited class can provide additional functionality when data is loaded
        'Return True if the pinned panel should be hidden
        If Me.m_treeDetail IsNot Nothing Then
            ObjectHelper.DisposeExistingObject(Me.m_treeDetail)
            Me.m_treeDetail = Nothing
        End If

        Me.grdDetail.ClearGridContents("(no data loaded)", True)
        Return MyBase.LoadList_AfterDataLoaded()

    End Function

    ''' <summary>
    ''' Holds the row seen on the last timer check while a delayed detail load is pending; Nothing
    ''' means no timer is running.
    ''' </summary>
    Private m_rowSelected As GridTreeController.UniqueRowManager

    ''' <summary>
    ''' Debounces selection: only the first RowSelected starts a timer, and later events while one
    ''' is pending are ignored because Tmr_RowSelected compares the active row itself on each tick.
    ''' </summary>
    Private Sub m_treeSummary_RowSelected(ByVal sender As Object) Handles m_treeSummary.RowSelected
        If Me.m_rowSelected IsNot Nothing Then
            Exit Sub
        End If

        Me.m_rowSelected = Me.m_treeSummary.ActiveRowManager

        ' Creating the timer in the form's components container ties its lifetime to the form, so
        ' a timer still pending at close is disposed with it.
        Dim tmr As New Timer(Me.components)
        AddHandler tmr.Tick, AddressOf Me.Tmr_RowSelected
        tmr.Interval = 250
        tmr.Start()

    End Sub

    ''' <summary>
    ''' Fires every 250 ms. If the active row equals the one recorded at the previous tick,
    ''' selection has settled: the timer is stopped, unhooked and disposed, and details load.
    ''' Otherwise the new row is recorded and the timer keeps running. Example: arrowing through
    ''' rows A, B, C within a quarter second each keeps the timer going, and details load only for C
    ''' one tick after the user stops.
    ''' </summary>
    Private Sub Tmr_RowSelected(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.m_rowSelected Is Me.m_treeSummary.ActiveRowManager Then

            Dim timer As Timer = TryCast(sender, Timer)
            If timer IsNot Nothing Then
                timer.Stop()
                RemoveHandler timer.Tick, AddressOf Me.Tmr_RowSelected
                ObjectHelper.DisposeExistingObject(CType(timer, IDisposable))
            End If

            ' The field is cleared before LoadDetails so the next RowSelected can start a fresh
            ' timer even if loading throws.
            Dim localRow As GridTreeController.UniqueRowManager = Me.m_rowSelected
            Me.m_rowSelected = Nothing
            LoadDetails(localRow)

        Else
            Me.m_rowSelected = Me.m_treeSummary.ActiveRowManager
        End If

    End Sub

#End Region

#Region "Detail Tree Code"

    Private WithEvents m_treeDetail As GridTreeController.UniqueGridTreeController

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Load the details of the selected billing period
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub LoadDetails(ByVal summaryRow As GridTreeController.UniqueRowManager)

        If summaryRow Is Nothing Then
            Exit Sub
        End If

        Dim tbl As DataTable = summaryRow.RelatedDataRow.Table
        Dim sch As FrmBillDeliveryManagerListMain.ListSchema = New FrmBillDeliveryManagerListMain.ListSchema
        ' The three period keys are read by column name from the summary row; they become equality
        ' filters in GetDetailSearch.
        Dim bp As New BillingPeriod
        bp.FiscalYear = summaryRow(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.Fiscal_Year, False)).ToString
        bp.BillCyclePlanGuid = GuidHelper.ObjectToGuid(summaryRow(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.BillingCyclePlanGUID, False)))
        bp.AccountCategory = StringManip.ObjectToString(summaryRow(sch.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.Category, False)))

        ' The old detail controller is disposed before its replacement is created on the same
        ' grid, so only one controller is bound to grdDetail.
        ObjectHelper.DisposeExistingObject(Me.m_treeDetail)
        Me.m_treeDetail = New GridTreeController.UniqueGridTreeController( _
                Me.grdDetail.UltraGrid, _
                New UniqueActionSet( _
                        New Actions.BillDelivery, "Selected Billing Period Detail"))
        ' Uses the same list action key that PrintSelectedBillingPeriods_DoWork runs directly, so
        ' the grid and the print job fetch the same rows for a period.
        Me.m_treeDetail.PrimaryBand.Actions.ListActionKey = "BillDelivery.LIST.Detail"
        Me.m_treeDetail.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.m_treeDetail.UseLoadOnDemand = False

        Dim dtlSearch As Group = GetDetailSearch(bp, sch)

        Dim mdlItems As New List(Of UniqueModelStateItem)()
        ' The search group is passed under the model-state key that GetSummarySearch reads back
        ' from the summary controller.
        mdlItems.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", dtlSearch))
        Me.m_treeDetail.LoadDataAsync(mdlItems)

    End Sub

    ''' <summary>
    ''' Combines the summary list's current search, when there is one, with equality filters on
    ''' fiscal year and bill cycle plan GUID and a filter on account category, all joined with AND.
    ''' Used by the detail grid, by printing and by status updates, so all three act on the same
    ''' rows.
    ''' </summary>
    Private Function GetDetailSearch(ByVal p_billingPeriod As BillingPeriod, ByVal sch As FrmBillDeliveryManagerListMain.ListSchema) As Group

        Dim globalSearchGrp As Group = GetSummarySearch()
        Dim detailSearchGrp As New Group(SearchOperator.[And])
        If globalSearchGrp IsNot Nothing Then
            detailSearchGrp.AddGroupToSearch(globalSearchGrp)
        End If

        detailSearchGrp.AddItemToSearch(New Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.Fiscal_Year, False), "=", p_billingPeriod.FiscalYear, DbType.String, sch.BilledHistory.TableName, SimpleSqlFunctionType.None))
        detailSearchGrp.AddItemToSearch(New Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.BillingCyclePlanGUID, False), "=", p_billingPeriod.BillCyclePlanGuid, DbType.Guid, sch.BilledHistory.TableName, SimpleSqlFunctionType.None))
        ' An empty AccountCategory becomes an IS NULL test instead of an equality, so a period
        ' with no category selects rows whose category is null.
        If p_billingPeriod.AccountCategory = String.Empty Then
            detailSearchGrp.AddItemToSearch(New Item(sch.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.Category, False), " IS ", DBNull.Value, DbType.String, sch.BillingAccountCategory.TableName, SimpleSqlFunctionType.None))
        Else
            detailSearchGrp.AddItemToSearch(New Item(sch.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.Category, False), "=", p_billingPeriod.AccountCategory, DbType.String, sch.BillingAccountCategory.TableName, SimpleSqlFunctionType.None))
        End If

        Return detailSearchGrp

    End Function

    ''' <summary>
    ''' Returns the search group stored in the base tree controller's custom search parameters, or
    ''' Nothing when no parameter has that key, in which case the detail search holds only the
    ''' period filters.
    ''' </summary>
    Private Function GetSummarySearch() As Group
        For Each ms As UniqueModelStateItem In Me.m_treeController.PrimarySearchCustomParameters
            If ms.KeyInModelState = "SearchController_SearchGroup" Then
                Return CType(ms.ValueInModelState, Search.Group)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Overridden to do no search-control setup of its own and report True to the base loader.
    ''' </summary>
    Protected Overrides Function LoadList_InitSearchControl() As Boolean
        Return True
    End Function

    Protected Overrides Sub ClearSearchControl()
        'Do Nothing
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Clear up the m_treeDetail object when the form is closed.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub FrmBillDeliveryManagerListDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ObjectHelper.DisposeExistingObject(Me.m_treeDetail)
        ObjectHelper.DisposeExistingObject(Me.grdDetail)
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Load missing bill file information after the data has been loaded.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub m_treeDetail_AfterDataLoaded( _
            ByVal sender As Object, _
            ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) _
            Handles m_treeDetail.AfterDataLoaded
        ' Runs after each detail load finishes, including loads that replace an earlier period's
        ' rows.
        FindMissingBillFiles()

    End Sub

#End Region

#Region "Print a Billing Period or Selected Billing Periods"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Get the list of billing periods from the summary grid that are currently selected
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Function GetSelectedBills() As List(Of BillingPeriod)

        ' Commits any edit still pending in the grid, so a Selected checkbox the user just clicked
        ' is in the data table before it is read.
        Me.m_treeSummary.UltraGridRef.UpdateData()

        Dim ds As DataSet = Me.m_treeSummary.PrimaryDataSet
        Dim tbl As DataTable = ds.Tables(0)
        Dim sch As FrmBillDeliveryManagerListMain.ListSchema = New FrmBillDeliveryManagerListMain.ListSchema
        Dim lst As New List(Of BillingPeriod)

        Dim colSelected As DataColumn = tbl.Columns("Selected")
        Dim colGuid As DataColumn = tbl.Columns(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.BillingCyclePlanGUID, False))
        Dim colFiscalYear As DataColumn = tbl.Columns(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.Fiscal_Year, False))
        Dim colAccountCategory As DataColumn = tbl.Columns(sch.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.Category, False))
        For Each dr As DataRow In tbl.Rows
            ' A null or non-boolean Selected value counts as not selected because the fallback is
            ' False.
            Dim boolSelected As Boolean = ConvHelper.TryBoolean(dr(colSelected), False)

            If boolSelected Then
                Dim bp As New BillingPeriod
                bp.BillCyclePlanGuid = GuidHelper.ObjectToGuid(dr(colGuid))
                bp.FiscalYear = StringManip.ObjectToString(dr(colFiscalYear))
                bp.AccountCategory = StringManip.ObjectToString(dr(colAccountCategory))
                lst.Add(bp)
            End If
        Next

        Return lst

    End Function

    ''' <summary>
    ''' The three keys that identify one billing period; GetDetailSearch turns them into search
    ''' filters.
    ''' </summary>
    Private Class BillingPeriod
        Public Property BillCyclePlanGuid As Guid
        Public Property FiscalYear As String
        Public Property AccountCategory As String

    End Class


    ''' <summary>
    ''' The form must be hosted in FrmBillDeliveryManagerListMain: any other parent makes DirectCast
    ''' throw, and no parent gives Nothing. It is read from the DoWork methods to get the bill-file
    ''' and PDF reader settings.
    ''' </summary>
    Private ReadOnly Property ParentRef() As FrmBillDeliveryManagerListMain
        Get
            Return DirectCast(Me.ParentForm, FrmBillDeliveryManagerListMain)
        End Get
    End Property

#Region "Find Missing Report File Code"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Spawn a background thread to find all of the missing report files
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub FindMissingBillFiles()

        ' Nothing to check when the detail load returned no rows, so no worker is started.
        If (Not ADOMod.IsDatasetWithRows(m_treeDetail.PrimaryDataSet)) Then
            Exit Sub
        End If
        ' The worker reads a copy, so it never touches the data set bound to the detail grid while
        ' the UI thread uses it.
        Dim ds As DataSet = Me.m_treeDetail.PrimaryDataSet.Copy

        'Now start the background thread to process.
        Dim asyncHelper As New MVPBase.AsyncPresenterHelper(Me)
        AddHandler asyncHelper.DoWork, AddressOf Me.FindMissingBillFiles_DoWork
        AddHandler asyncHelper.RunWorkerCompletedSuccessfully, AddressOf Me.FindMissingBillFiles_RunWorkerCompletedSuccessfully
        asyncHelper.BeginProcess(ds, True)

        Me.UpdateProgress("Searching for billing report files ...")

    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' The background thread that loops through and sees which billing reports can be found.  Do not update the UI
    ''' in this method.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub FindMissingBillFiles_DoWork(ByVal sender As Object, ByVal e As MVPBase.AsyncDoWorkEventArgs)

        ' Produces a map from each row's BilledHistory GUID to a status text; each GUID must
        ' appear at most once in the table, because Dictionary.Add throws on a repeated key.
        Dim ds As DataSet = DirectCast(e.Argument, DataSet)
        Dim rtnDictionary As New Dictionary(Of Guid, String)

        'Determine the base folder information  (user settings)
        Dim basePath As String = ParentRef.SettingPathToBillFiles
        ' Folder existence is tested once before the loop, so every row shares the same base-path
        ' outcome.
        Dim baseFolderExists As Boolean = Me.IsPathValid(basePath)
        Dim sch As FrmBillDeliveryManagerListMain.ListSchema = New FrmBillDeliveryManagerListMain.ListSchema
        Dim tbl As DataTable = ds.Tables(0)
        Dim colGuid As DataColumn = tbl.Columns(sch.BilledHistoryFolderAssoc.Fn(Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False))
        Dim colAccountFolderPattern As DataColumn = tbl.Columns(sch.BillingAccountFolderAssoc.FnFakeAccountFolderName)
        Dim colBillFolderPattern As DataColumn = tbl.Columns(sch.BilledHistoryFolderAssoc.FnFakeBillFolderName)

        For Each dr As DataRow In tbl.Rows

            'Retreive the report guid and generate folder paths
            Dim boolGuid As Guid = CType(dr(colGuid), Guid)
            Dim foundBillFile As String

            'Base folder not set
            If basePath = String.Empty Then
                foundBillFile = "<Bill Files Path setting not set>"
                'Base folder does not exist
            ElseIf Not baseFolderExists Then
                foundBillFile = "<Base Bill Files Path Not Found>"
            Else
                Dim accountPath As String = StringManip.ObjectToCStr(dr(colAccountFolderPattern))
                Dim billPath As String = StringManip.ObjectToCStr(dr(colBillFolderPattern))

                'Account path or Bill path is missing
                If accountPath = String.Empty OrElse _
                        billPath = String.Empty Then

                    foundBillFile = "No - Not Yet Generated"
                Else

                    'Try to find the bill pdf file
                    Dim filePath As String = Me.GetFullBillFilePath(basePath, accountPath, billPath)
                    If Not File.Exists(filePath) Then
                        'Bill file is missing
                        foundBillFile = "No - Missing"
                    Else
                        'Bill file is found
                        foundBillFile = "Yes"
                    End If
                End If

            End If

            'Add the result to the dictionary.
            rtnDictionary.Add(boolGuid, foundBillFile)
        Next

        e.Result = rtnDictionary


    End Sub

    ''' <summary>
    ''' The empty check short-circuits so Directory.Exists is called only for a non-empty path.
    ''' </summary>
    Private Function IsPathValid(ByVal path As String) As Boolean

        Return (path <> String.Empty AndAlso Directory.Exists(path))

    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' When the separate thread is finished retrieving the report information, it returns a successful
    ''' state.  At this point, we will load the data back into the form.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub FindMissingBillFiles_RunWorkerCompletedSuccessfully(ByVal sender As Object, ByVal e As MVPBase.AsyncCompletedEventArgs)

        ' The user may have closed the form or selected another period while the worker ran; a
        ' disposed controller or one whose data is not yet initialised gets no update.
        If Me.m_treeDetail Is Nothing OrElse Me.m_treeDetail.IsDisposed Then
            Exit Sub
        End If

        If Not Me.m_treeDetail.IsDataInitialized Then
            Exit Sub
        End If

        Dim rtnDictionary As Dictionary(Of Guid, String) = DirectCast(e.Result, Dictionary(Of Guid, String))

        Dim sch As FrmBillDeliveryManagerListMain.ListSchema = New FrmBillDeliveryManagerListMain.ListSchema
        Dim tbl As DataTable = Me.m_treeDetail.PrimaryDataSet.Tables(0)
        Dim colGuid As DataColumn = tbl.Columns(sch.BilledHistoryFolderAssoc.Fn(Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False))
        Dim colFileExists As DataColumn = tbl.Columns(sch.BilledHistory.FnFakeFoundBillFile)

        For Each dr As DataRow In tbl.Rows
            Dim valGuid As Guid = CType(dr(colGuid), Guid)
            Dim foundFile As String = String.Empty
            ' Rows whose GUID is not in the results, such as rows of a newer period, keep their
            ' existing value.
            If rtnDictionary.TryGetValue(valGuid, foundFile) Then
                dr(colFileExists) = foundFile
            End If
        Next
    End Sub

    ''' <summary>
    ''' Joins base, account and bill folder names, then returns the first file in that folder whose
    ''' name ends in "Billing Report.PDF", so a prefixed name like "Acme Billing Report.PDF"
    ''' matches. When the folder is absent or holds no match, it returns the path of a file named
    ''' "Billing Report.PDF" there, which callers then find missing.
    ''' </summary>
    Private Function GetFullBillFilePath(ByVal basePath As String, ByVal accountPath As String, ByVal billPath As String) As String

        Dim lastPath As String = Path.Combine(basePath, accountPath)
        lastPath = Path.Combine(lastPath, billPath)

        If Directory.Exists(lastPath) Then
            Dim arrFiles As String() = Directory.GetFiles(lastPath, "*Billing Report.PDF")
            If arrFiles.Length > 0 Then
                Return arrFiles(0)
            End If
        End If

        Return Path.Combine(lastPath, "Billing Report.PDF")

    End Function


#End Region

#Region "Printing Selected Bills"

    ''' <summary>
    ''' Selected periods are gathered on the UI thread before the worker starts, because
    ''' GetSelectedBills reads the grid.
    ''' </summary>
    Public Sub PrintSelectedBillingPeriods()

        Dim bills As List(Of BillingPeriod) = Me.GetSelectedBills()
        'Now start the background thread to process.
        Dim asyncHelper As New MVPBase.AsyncPresenterHelper(Me)
        AddHandler asyncHelper.DoWork, AddressOf Me.PrintSelectedBillingPeriods_DoWork
        AddHandler asyncHelper.RunWorkerCompletedSuccessfully, AddressOf Me.PrintSelectedBillingPeriods_RunWorkerCompletedSuccessfully
        asyncHelper.BeginProcess(bills, True)

    End Sub

    ''' <summary>
    ''' For each selected period, runs the detail list action synchronously with the same search the
    ''' detail grid uses, then prints every row whose PDF is found and counts the rest. The result
    ''' counts missing files, not periods: two periods of three rows with one absent PDF give 1.
    ''' </summary>
    Private Sub PrintSelectedBillingPeriods_DoWork(ByVal sender As Object, ByVal e As MVPBase.AsyncDoWorkEventArgs)

        e.AsyncHelper.ReportProgress("Preparing to print bills ...")

        Dim basePath As String = ParentRef.SettingPathToBillFiles
        ' Both settings are checked before anything prints; an empty base path also fails because
        ' Directory.Exists returns False for it.
        If Not Directory.Exists(basePath) Then
            Throw New UniqueException("Path to bill file setting is not a valid path.  Please select a valid path before printing bills.")
        End If

        Dim adobePath As String = ParentRef.SettingPathToPDFReader
        If Not File.Exists(adobePath) Then
            Throw New UniqueException("Path to PDF file reader is not a valid path.  Please select a valid path before printing bills.")
        End If

        Dim sch As FrmBillDeliveryManagerListMain.ListSchema = New FrmBillDeliveryManagerListMain.ListSchema
        Dim exePath As String = ParentRef.SettingPathToPDFReader
        Dim lst As List(Of BillingPeriod) = CType(e.Argument, List(Of BillingPeriod))
        Dim cntTotal As Integer = lst.Count
        Dim cntFetched As Integer = 0
        Dim cntMissing As Integer = 0
        ' One Process object is reused for every file; it is disposed when the loop ends.
        Using pdfProcess As New Process()

            For Each bp As BillingPeriod In lst
                cntFetched += 1
                e.AsyncHelper.ReportProgress("Fetching Billing Period " & cntFetched.ToString & " of " & cntTotal.ToString & " ...")

                'Get the billing report file path
                Dim ms As New ModelState("BillDelivery.LIST.Detail")
                ms.HashTable.Item("SearchController_SearchGroup") = Me.GetDetailSearch(bp, sch)
                ' TransferControl runs the list action and leaves the loaded rows in the model
                ' state under "DataSet", which is read next.
                WinController.TransferControl(ms)

                Dim waitMsg As String = "Printing Billing Period " & cntFetched.ToString & " of " & cntTotal.ToString
                e.AsyncHelper.ReportProgress(waitMsg & " ...")

                'Print the billing report
                Dim ds As DataSet = DirectCast(ms.HashTable.Item("DataSet"), DataSet)
                Dim tbl As DataTable = ds.Tables(0)
                Dim colFolderPattern As DataColumn = tbl.Columns(sch.BilledHistoryFolderAssoc.Fn(Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False))
                Dim colAccountFolderPattern As DataColumn = tbl.Columns(sch.BillingAccountFolderAssoc.FnFakeAccountFolderName)
                Dim colBillFolderPattern As DataColumn = tbl.Columns(sch.BilledHistoryFolderAssoc.FnFakeBillFolderName)
                For Each dr As DataRow In tbl.Rows
                    Dim accountPath As String = StringManip.ObjectToCStr(dr(colAccountFolderPattern))
                    Dim billPath As String = StringManip.ObjectToCStr(dr(colBillFolderPattern))
                    Dim filePath As String = Me.GetFullBillFilePath(basePath, accountPath, billPath)
                    If Not File.Exists(filePath) Then
                        cntMissing += 1
                    Else
                        ' The printed flag is recorded against this row's BilledHistory GUID.
                        Dim report As Guid = GuidHelper.ObjectToGuid(dr(colFolderPattern))
                        e.AsyncHelper.ReportProgress(waitMsg & ", File:  " & filePath)
                        PrintSelectedBillingPeriods_DoPrint( _
                                exePath, _
                                filePath, _
                                report, _
                                pdfProcess, _
                                sch)
                    End If
                Next
            Next

            pdfProcess.Refresh()
        End Using

        'Return the number of bills omitted.
        e.Result = cntMissing

    End Sub

    ''' <summary>
    ''' Starts the PDF reader with /t and the quoted file path, quoted so spaces stay inside one
    ''' argument, without waiting for it to exit, and then stamps PrintedOn with the current time
    ''' through the BillDelivery.UPDATE action keyed by the history GUID.
    ''' </summary>
    Private Sub PrintSelectedBillingPeriods_DoPrint( _
            ByVal adobePath As String, _
            ByVal fullFilePath As String, _
            ByVal historyGuid As Guid, _
            ByVal process As Process, _
            ByVal sch As FrmBillDeliveryManagerListMain.ListSchema)

        'Print the current report
        process.Refresh()
        process.StartInfo.Arguments = "/t """ & fullFilePath & """"
        process.StartInfo.CreateNoWindow = True
        process.StartInfo.FileName = adobePath
        process.StartInfo.UseShellExecute = False
        process.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        process.Start()

        'Update the database to show that this report was printed, regardless of whether printing
        'succeeded.
        Dim ms As New ModelState("BillDelivery.UPDATE")
        ms.HashTable.Item("GUID") = historyGuid
        ms.HashTable.Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.PrintedOn, False)) = Now
        WinController.TransferControl(ms)

    End Sub

    ''' <summary>
    ''' Result is the missing-file count from the worker; the list is reloaded so the new printed
    ''' dates show.
    ''' </summary>
    Private Sub PrintSelectedBillingPeriods_RunWorkerCompletedSuccessfully(ByVal sender As Object, ByVal e As MVPBase.AsyncCompletedEventArgs)

        Dim totalOmitted As Integer = CInt(e.Result)

        'If number omitted > 0, then show the message to the user.
        If totalOmitted > 0 Then
            DisplayMessage.ShowMessage(Me, totalOmitted.ToString & " bills could not be printed.", "Failed to print some bills", CType(4, ExceptionMessageBoxSymbol), ExceptionMessageBoxButtons.OK)
        End If

        'Reload the data.
        Me.ReloadData()

    End Sub

#End Region

#Region "Change Status For Delivered or Printed Bills"

    ''' <summary>
    ''' Each argument is three-way: Nothing leaves that date unchanged, True stamps it with the
    ''' current time, False clears it. Example: (True, Nothing) sets PrintedOn and leaves
    ''' DeliveredOn as it is.
    ''' </summary>
    Public Sub ChangeStatusForSelectedBillingPeriods(ByVal isPrinted As Boolean?, ByVal isDelivered As Boolean?)

        Dim info As New BillDeliveryStatusInfo
        info.LstBills = Me.GetSelectedBills
        info.IsPrinted = isPrinted
        info.IsDelivered = isDelivered
        'Now start the background thread to process.
        Dim asyncHelper As New MVPBase.AsyncPresenterHelper(Me)
        AddHandler asyncHelper.DoWork, AddressOf Me.ChangeStatusForSelectedBillingPeriods_DoWork
        AddHandler asyncHelper.RunWorkerCompletedSuccessfully, AddressOf Me.ChangeStatusForSelectedBillingPeriods_RunWorkerCompletedSuccessfully
        asyncHelper.BeginProcess(info, True)

    End Sub

    ''' <summary>
    ''' Bundles the selected periods and both flags into one object, since BeginProcess takes a
    ''' single argument for the worker.
    ''' </summary>
    Private Class BillDeliveryStatusInfo
        Public LstBills As List(Of BillingPeriod)
        Public IsPrinted As Boolean?
        Public IsDelivered As Boolean?
    End Class

    ''' <summary>
    ''' Sends one BillDelivery.UPDATE per period, passing the detail search group rather than a
    ''' single GUID, so the update targets the rows that search matches. When both flags are
    ''' Nothing, the model state carries only the search group.
    ''' </summary>
    Private Sub ChangeStatusForSelectedBillingPeriods_DoWork(ByVal sender As Object, ByVal e As MVPBase.AsyncDoWorkEventArgs)

        Dim info As BillDeliveryStatusInfo = CType(e.Argument, BillDeliveryStatusInfo)
        Dim sch As New FrmBillDeliveryManagerListMain.ListSchema
        Dim totalBills As Integer = info.LstBills.Count
        Dim currentCount As Integer = 0
        For Each bp As BillingPeriod In info.LstBills
            currentCount += 1
            e.AsyncHelper.ReportProgress("Updating Billing Period " & currentCount.ToString & " of " & totalBills.ToString & " ...")

            'Update the database
            Dim ms As New ModelState("BillDelivery.UPDATE")
            ms.HashTable.Item("SearchController_SearchGroup") = Me.GetDetailSearch(bp, sch)
            If info.IsPrinted.HasValue() Then
                If info.IsPrinted.Value Then
                    ms.HashTable.Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.PrintedOn, False)) = Now
                Else
                    ms.HashTable.Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.PrintedOn, False)) = DBNull.Value
                End If
            End If
            If info.IsDelivered.HasValue() Then
                If info.IsDelivered.Value Then
                    ms.HashTable.Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.DeliveredOn, False)) = Now
                Else
                    ms.HashTable.Item(sch.BilledHistory.Fn(Unique.CAIRS.Common.Schema.BilledHistory.Fields.DeliveredOn, False)) = DBNull.Value
                End If
            End If
            WinController.TransferControl(ms)

        Next

    End Sub

    ''' <summary>
    ''' Reloads the list so the changed dates show.
    ''' </summary>
    Private Sub ChangeStatusForSelectedBillingPeriods_RunWorkerCompletedSuccessfully(ByVal sender As Object, ByVal e As MVPBase.AsyncCompletedEventArgs)
        'Reload the data.
        Me.ReloadData()

    End Sub

#End Region

#End Region

#Region "MVPIF Interfaces"

    ''' <summary>
    ''' Called by the async helper as a job starts: clears any earlier text or error tooltip on
    ''' panel 0 and shows the status bar on top of other controls.
    ''' </summary>
    Public Sub BeginProcess() Implements MVPBase.IProgressView.BeginProcess
        Me.stbFormStatus.Panels(0).Text = String.Empty
        Me.stbFormStatus.Panels(0).ToolTipText = String.Empty

        Me.stbFormStatus.Visible = True
        Me.stbFormStatus.BringToFront()

        Me.stbFormStatus.Refresh()
    End Sub

    ''' <summary>
    ''' The IsDisposed guards here and below cover callbacks that arrive after the form has closed.
    ''' </summary>
    Public Sub EndProcess() Implements MVPBase.IProgressView.EndProcess
        If Me.IsDisposed Then
            Exit Sub
        End If

        Me.stbFormStatus.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the short message in the panel and the full exception text in its tooltip, and leaves
    ''' the bar visible.
    ''' </summary>
    Public Sub ShowError(ByVal ex As System.Exception) Implements MVPBase.IProgressView.ShowError
        If Me.IsDisposed Then
            Exit Sub
        End If

        Me.stbFormStatus.Panels(0).Text = "Error: " & ex.Message
        Me.stbFormStatus.Panels(0).ToolTipText = ex.ToString
        Me.stbFormStatus.Visible = True
    End Sub

    Public Sub UpdateProgress(ByVal progressText As String) Implements MVPBase.IProgressView.UpdateProgress
        If Me.IsDisposed Then
            Exit Sub
        End If

        Me.stbFormStatus.Panels(0).Text = progressText
    End Sub

#End Region

End Class
