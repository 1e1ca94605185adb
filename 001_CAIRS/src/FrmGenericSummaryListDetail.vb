' Provides a list form that switches between a plain list and summary views built as a grid tree.
' SummarySettings carries the list action set, the summary action key, an optional aggregate value
' and the view choices, and the constructor loads those choices into the view selector. LoadData
' reads the selected view. A simple list is passed to the base class, while any other view gets a
' tree controller from SummaryTreeHelper, fills its search and parent-row columns, and loads it.
' Changing the view or the group-by columns calls LoadData again and reuses the stored search
' Guid.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class FrmGenericSummaryListDetail
    Inherits FrmGenericListDetails

    ''' <summary>
    ''' Holds the settings the form reads at construction and on each load.
    ''' </summary>
    Public Class SummarySettings
        ''' <summary>
        ''' LoadData compares the selected view value with these two keys, and any other value is
        ''' used as a group-by column name.
        ''' </summary>
        Public Const ViewKeySimpleList As String = "Simple List"
        Public Const ViewKeyCustomSummary As String = "Custom Summary"

        ''' <summary>
        ''' Created on demand by the ListActionKey setter when no set has been assigned.
        ''' </summary>
        Private m_listActionSet As UniqueActionSet
        Private m_summaryListActionKey As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' ListActionKey is assigned while ListActionSet is still Nothing, so this assignment
        ''' creates the action set that the form's base constructor later receives.
        ''' </summary>
        Public Sub New(p_listActionKey As String, p_summaryListActionKey As String)
            Me.ListActionKey = p_listActionKey
            Me.SummaryListActionKey = p_summaryListActionKey
        End Sub

        Public Property ListActionSet As UniqueActionSet
            Get
                Return m_listActionSet
            End Get
            Set
                m_listActionSet = Value
            End Set
        End Property

        Public Property ListActionKey As String
            Get
                Return Me.m_listActionSet.ListActionKey
            End Get
            Set
                ' With no set yet, a new one holds only the list key; otherwise the existing set's
                ' key changes in place and its other parts are kept.
                If Me.ListActionSet Is Nothing Then
                    Me.ListActionSet = New UniqueActionSet(Value, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Return
                End If
                Me.ListActionSet.ListActionKey = Value
            End Set
        End Property

        Public Property SummaryListActionKey As String
            Get
                Return m_summaryListActionKey
            End Get
            Set
                m_summaryListActionKey = Value
            End Set
        End Property

        ''' <summary>
        ''' When this is not empty, LoadData sends it as the "Summary_SelectAddToAggregate" search
        ''' column. Because VB's = treats Nothing as equal to String.Empty, Nothing is skipped too.
        ''' </summary>
        Private m_addToAggregate As String
        Public Property AddToAggregate As String
            Get
                Return m_addToAggregate
            End Get
            Set
                m_addToAggregate = Value
            End Set
        End Property

        ''' <summary>
        ''' View options list (the list of views the user can choose from).
        ''' </summary>
        Dim m_viewList As ValueList
        Public Property ViewList As ValueList
            Get
                Return m_viewList
            End Get
            Set
                m_viewList = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a standard view list for summary reports (includes a simple list and custom summaries).
        ''' </summary>
        Friend Sub BuildViewList_Standard()
            ' Initialize must run first because it creates the ValueList that AddField writes
            ' into, so "Simple List" always comes before "Custom Summary".
            Call BuildViewList_Initialize()

            Call BuildViewList_AddCustomSummaryKey()
        End Sub

        ''' <summary>
        ''' Initializes the view list and automatically adds the hard-coded values (i.e. standard "views").
        ''' </summary>
        Friend Sub BuildViewList_Initialize()
            ' Replaces any list built earlier, so fields added before this call are lost.
            m_viewList = New ValueList
            Call BuildViewList_AddField(ViewKeySimpleList)
        End Sub

        Friend Sub BuildViewList_AddCustomSummaryKey()
            Call BuildViewList_AddField(ViewKeyCustomSummary)
        End Sub

        Friend Sub BuildViewList_AddField(fieldName As String)
            ' The item value keeps the raw name, which LoadData uses as a column key, and only the
            ' display text changes; for example, "Account_Type" is shown as "Account Type".
            Call BuildViewList_AddField(fieldName, Replace(fieldName, "_", Space(1)))
        End Sub

        Friend Sub BuildViewList_AddField(fieldName As String, displayText As String)
            ' Requires BuildViewList_Initialize to have created m_viewList first.
            m_viewList.ValueListItems.Add(fieldName, displayText)
        End Sub
    End Class

    Public Sub New(listActionKey As String, summaryListActionKey As String)
        Me.New(New SummarySettings(listActionKey, summaryListActionKey))
    End Sub

    Public Sub New(p_summarySettings As SummarySettings)
        ' The base form receives the action set that SummarySettings built from the list key.
        MyBase.New(p_summarySettings.ListActionSet, False, False)

        InitializeComponent()

        ' The settings must be stored before InitializeViewList reads MySummarySettings, and the
        ' designer's grid and search controls are handed to the base form's properties.
        Me.m_summarySettings = p_summarySettings
        Me.GridControl1 = Me.grdSummaryList
        Me.GridSearchControl1 = Me.srchSummary

        InitializeViewList()
    End Sub

    Private Sub New()
        MyBase.New(CType(Nothing, UniqueActionSet), False, False)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A caller-supplied ViewList is used as it stands, and the standard two views are built only
    ''' when none exists; the selector starts on the simple list.
    ''' </summary>
    Private Sub InitializeViewList()
        If Me.MySummarySettings.ViewList Is Nothing Then
            Me.MySummarySettings.BuildViewList_Standard()
        End If

        Me.viewSummaryOptions.InitializeViewList(Me.MySummarySettings.ViewList, SummarySettings.ViewKeySimpleList)
    End Sub

    Private m_summarySettings As SummarySettings
    Public Property MySummarySettings As SummarySettings
        Get
            Return m_summarySettings
        End Get
        Private Set
            m_summarySettings = Value
        End Set
    End Property
    ''' <summary>
    ''' The last non-empty search Guid. LoadList clears it, and LoadData keeps it when called with
    ''' Guid.Empty.
    ''' </summary>
    Dim m_searchGuid As Guid

    Public Overrides Function LoadList() As Boolean
        ' Clearing the Guid first means a plain LoadList always loads unfiltered, even after a
        ' search.
        m_searchGuid = Guid.Empty
        Return LoadData(m_searchGuid)
    End Function

    Public Overrides Function LoadData(searchGuid As Guid) As Boolean

        ' An empty argument keeps the earlier search, so reloads triggered by a view or grouping
        ' change keep the current filter.
        If searchGuid <> Guid.Empty Then
            m_searchGuid = searchGuid
        End If

        ' Disposes the previous tree before a new one is built, because each load creates its own
        ' controller.
        Call Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeController)

        grdSummaryList.ClearGridContents("Loading data . . .", True)

        Dim grouped As Boolean
        Dim groupByColumnNames As String


        Dim selectedView As String = Me.viewSummaryOptions.Value.ToString

        '-----  reset GroupByBand ----
        grdSummaryList.GroupByBand = Nothing

        ' The simple list turns off custom grouping and delegates entirely to the base list
        ' loader.
        If selectedView = SummarySettings.ViewKeySimpleList Then

            'This is the non-grouped old view
            grdSummaryList.AllowCustomGroupBy = False
            If Not MyBase.LoadData(m_searchGuid) Then
                ' On failure, the search control is reset with no data source.
                Me.GridSearchControl1.InitControl(Nothing, "", False, True)
                Return False
            Else
                Return True
            End If

        Else

            Dim treeHelper As GridTreeController.SummaryTreeHelper

            ' Custom summary groups by the columns the user placed in the group-by area, whereas
            ' any other view groups by its own value; for example, selecting "Account_Type" gives
            ' grouped False and groupByColumnNames "Account_Type".
            If selectedView = SummarySettings.ViewKeyCustomSummary Then
                grouped = True
                groupByColumnNames = grdSummaryList.GetGroupByColumnKeys
            Else
                grouped = False
                groupByColumnNames = selectedView
            End If

            treeHelper = New GridTreeController.SummaryTreeHelper(MySummarySettings.ListActionKey, Me.MySummarySettings.SummaryListActionKey)

            m_treeController = treeHelper.CreateTreeController(groupByColumnNames, grdSummaryList)

            ' The primary band's search columns (flag False) go into this local list, which is
            ' what m_treeController.LoadData receives below.
            Dim searchColumns As List(Of UniqueModelStateItem) = New List(Of UniqueModelStateItem)
            treeHelper.TreeControllerSearch(groupByColumnNames, False, m_searchGuid, searchColumns, Nothing)

            If Not MySummarySettings.AddToAggregate = String.Empty Then
                searchColumns.Add(New UniqueModelStateItem("Summary_SelectAddToAggregate", MySummarySettings.AddToAggregate, DbType.String, False))
            End If

            ' The first child band's parent-row search columns are filled in place with flag True,
            ' so the controller must already have at least one child band here.
            Dim parentColumns As List(Of UniqueModelStateItem) = m_treeController.PrimaryBand.ChildBandList(0).ParentRowSearchColumns
            treeHelper.TreeControllerSearch(groupByColumnNames, True, m_searchGuid, parentColumns, Nothing)

            'Set the SearchByChildBand flag on the Primary band.
            '  This lets the PrimaryBand class know to gather only primary band data from children
            '  bands that have values in at least one of their searchable columns.
            m_treeController.PrimaryBand.SearchByChildBand = (True)

            'Turn on grouping if custom summary report view was selected.
            grdSummaryList.AllowCustomGroupBy = (grouped)

            'Init the search control
            LoadList_InitSearchControl()

            'Set the GroupByBand on the grid to the appropriate value.
            If m_treeController.LoadData(searchColumns) Then

                ' Only in grouped mode, the grid's group-by band is pointed at the first child
                ' band's grid band, and it is left Nothing when there are no child bands.
                If grouped Then
                    Dim childBands As List(Of ZenleMexBand) = Me.TreeController.PrimaryBand.ChildBandList
                    If (childBands.Count > 0) Then
                        grdSummaryList.GroupByBand = childBands.Item(0).GridBand

                    End If
                End If

                Return True

            Else

                ' Resets the search control the same way as a failed simple-list load.
                Me.GridSearchControl1.InitControl(Nothing, "", False, True)
                Return False

            End If

        End If
    End Function
    ''' <summary>
    ''' Only the parameterless LoadList and LoadData(Guid) are supported, and the other overloads
    ''' throw.
    ''' </summary>
    Public Overrides Function LoadList(searchGuid As Guid, useToLimitDropdownResults As Boolean) As Boolean
        Throw New NotImplementedException("This overload of LoadList has not been implemented for summary data.")
    End Function
    Public Overrides Function LoadList(customParameters As List(Of Unique.Utilities.UniqueModelStateItem)) As Boolean
        Throw New NotImplementedException("This overload of LoadList has not been implemented for summary data.")
    End Function
    Public Overrides Function LoadList(ds As System.Data.DataSet) As Boolean
        Throw New NotImplementedException("This overload of LoadList has not been implemented for summary data.")
    End Function

    Private Sub viewDeposit_ViewSelectionChanged(sender As Object, e As EventArgs, newText As String, newValue As Object) Handles viewSummaryOptions.ViewSelectionChanged

        ' Nothing is reloaded until a tree controller exists; otherwise the load path matches the
        ' current search state.
        If Me.m_treeController IsNot Nothing Then
            If Me.m_searchGuid = Guid.Empty Then
                Call Me.LoadList()
            Else
                Call Me.LoadData(Me.m_searchGuid)
            End If

        End If

    End Sub

    Private Sub grdDeposit_OutlookGroupByChanged(sender As Object, e As GridControl.OutlookGroupByChangedEventArgs) Handles grdSummaryList.OutlookGroupByChanged

        If Me.m_treeController IsNot Nothing Then
            ' Reloads with the tree controller's primary search Guid; if that Guid is empty,
            ' LoadData keeps m_searchGuid.
            Call Me.LoadData(Me.m_treeController.PrimarySearchGuid)
        End If

    End Sub
End Class
