Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Framework
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic

Public Class FrmConsolidateNumberPlansCompare
    Inherits FrmGenericEditDetails

    Private m_modState As ModelState

#Region " Properties "


    ''' <summary>
    ''' Gets or sets the m_tree controller.
    ''' </summary>
    Private WithEvents m_treeControllerBase As UniqueGridTreeController

#End Region

#Region " Constructors "
    Public Sub New(ByVal p_basicActions As Unique.CAIRS.Common.ActionSetBase, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        Me.New(deleteFunction)
        Me.New_CommonInitialize()
    End Sub

    Private Sub New_CommonInitialize()
        ' Assigning these WithEvents fields is what connects the Handles clauses on searchMaster
        ' and searchDissolve. Until this runs, BeforeSearch is not handled. It must run after
        ' InitializeComponent has created rgcMaster and rgcDissolve.
        grdMaster = rgcMaster.grdPickList
        searchMaster = rgcMaster.GridSearchControl1

        grdDissolve = rgcDissolve.grdPickList
        searchDissolve = rgcDissolve.GridSearchControl1
    End Sub

    ''' <summary>
    ''' Closes the open report list and repaints before the search runs, so the list is not left
    ''' showing over the new results.
    ''' </summary>
    Private Sub searchMaster_BeforeSearch(sender As Object, e As EventArgs) Handles searchMaster.BeforeSearch
        ' Skips the close when the report control has not been created.
        If rgcMaster Is Nothing Then Exit Sub
        rgcMaster.CloseReportList()
        Me.Refresh()


    End Sub

    Private Sub searchDissolve_BeforeSearch(sender As Object, e As EventArgs) Handles searchDissolve.BeforeSearch
        If rgcDissolve Is Nothing Then Exit Sub
        rgcDissolve.CloseReportList()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Rebinds the master search to its tree controller once data exists. Before this,
    ''' InitForm_DoInit_InitSearchControl binds it to the grid.
    ''' </summary>
    Private Sub InitForm_DoInit_InitSearchMaster()
        searchMaster.InitControl(TreeControllerForMasterForm, False)
    End Sub

    Private Sub InitForm_DoInit_InitSearchDissolve()
        searchDissolve.InitControl(TreeControllerForDissolveForm, False)
    End Sub

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes a new instance of the <see cref="FrmConsolidateNumberPlansCompare"/> class.
    ''' </summary>
    ''' <param name="deleteFunction">The delete function.</param>
    Private Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.NumberPlanUtility, deleteFunction, False)

        ' This call is required by the designer.
        InitializeComponent()

#If DEBUG Then
        Me.FormLayoutVersion = 5
#Else

        Me.FormLayoutVersion = 5
#End If

        ' Setup the default docking manager
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

#End Region

#Region " Properties "

    Friend WithEvents grdMaster As GridControl
    Friend WithEvents searchMaster As GridSearchControl
    Friend WithEvents grdDissolve As GridControl
    Friend WithEvents searchDissolve As GridSearchControl

#End Region


#Region "Tree Handling"

#Region " Properties "


    ''' <summary>
    ''' Gets or sets the m_tree controller.
    ''' </summary>
    Protected WithEvents m_treeControllerMaster As UniqueGridTreeController

    ''' <summary>
    ''' Gets or sets the m_tree controller.
    ''' </summary>
    Protected WithEvents m_treeControllerDissolve As UniqueGridTreeController

    ''' <summary>
    ''' Gets the tree controller for this form instance
    ''' </summary>
    ''' <value>The tree controller for form.</value>
    Public ReadOnly Property TreeControllerForMasterForm() As UniqueGridTreeController
        Get
            ' This is Nothing until LoadDetails has created the controller.
            Return Me.m_treeControllerMaster
        End Get
    End Property

    ''' <summary>
    ''' Gets the tree controller for this form instance
    ''' </summary>
    ''' <value>The tree controller for form.</value>
    Public ReadOnly Property TreeControllerForDissolveForm() As UniqueGridTreeController
        Get
            Return Me.m_treeControllerDissolve
        End Get
    End Property

#End Region

#Region " Functions "

    Private Sub m_treeControllerMaster_DataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        'Turn on the search filter
        InitForm_DoInit_InitSearchMaster()
    End Sub


    Private Sub m_treeControllerDissolve_DataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        'Turn on the search filter
        InitForm_DoInit_InitSearchDissolve()
    End Sub

    ''' <summary>
    ''' Disposes the old tree and all associated data.
    ''' </summary>
    Private Sub DisposeTreeController()
        ' Dispose of the existing tree
        Dim trcMaster = Me.m_treeControllerMaster
        ' The field is reassigned from the local afterwards, so it matches whatever the helper
        ' leaves there.
        ObjectHelper.DestroyObject(Of UniqueGridTreeController)(trcMaster)
        Me.m_treeControllerMaster = trcMaster

        Dim trcDissolve = Me.m_treeControllerDissolve
        ObjectHelper.DestroyObject(Of UniqueGridTreeController)(trcDissolve)
        Me.m_treeControllerDissolve = trcDissolve

        ' Clear grids on dispose to prevent data from preloading while search settings can still be set
        Me.grdMaster.ClearGridContents(String.Empty, True)
        Me.grdDissolve.ClearGridContents(String.Empty, True)
    End Sub

    ''' <summary>
    ''' Search stays disabled on both panes until each controller raises DataLoaded. The DataLoaded
    ''' handlers then rebind search to that pane's tree controller.
    ''' </summary>
    Private Sub LoadNumberPlanListingTrees(masterGUID As Guid, dissolveGUID As Guid)
        ' Disable the search for now until we get data and enable it then
        Me.searchMaster.DisableSearch()
        Me.searchDissolve.DisableSearch()

        ' Cleanup existing tree
        DisposeTreeController()


        ' Create the new tree
        Dim trcMaster = Me.CreateAndSetTreeControllerMaster("NumberPlanListing.LIST", masterGUID)
        Dim trcDissolve = Me.CreateAndSetTreeControllerDissolve("NumberPlanListing.LIST", dissolveGUID)

        ' Update the form once the new tree is loaded
        AddHandler trcMaster.DataLoaded, AddressOf Me.m_treeControllerMaster_DataLoaded
        AddHandler trcDissolve.DataLoaded, AddressOf Me.m_treeControllerDissolve_DataLoaded


        Call LoadTreeDataAsync(trcMaster, trcDissolve)
    End Sub

    ''' <summary>
    ''' Each pane builds its own model state list, so one pane's search text never filters the
    ''' other.
    ''' </summary>
    Private Sub LoadTreeDataAsync(treeMaster As UniqueGridTreeController, treeDissolve As UniqueGridTreeController)
        ' Load the search information into the model state
        Dim customSearchMaster As New List(Of UniqueModelStateItem)
        Me.LoadTreeData_AddModelStateKeys(customSearchMaster, Me.searchMaster)

        Dim customSearchDissolve As New List(Of UniqueModelStateItem)
        Me.LoadTreeData_AddModelStateKeys(customSearchDissolve, Me.searchDissolve)

        ' Load the actual data
        treeMaster.LoadDataAsync(customSearchMaster)

        treeDissolve.LoadDataAsync(customSearchDissolve)
    End Sub

    ''' <summary>
    ''' Loads the tree data_ add model state keys.
    ''' </summary>
    ''' <param name="customSearch">The custom search.</param>
    ''' <param name="gscItem">The GSC item.</param>
    Protected Overridable Sub LoadTreeData_AddModelStateKeys(customSearch As List(Of Unique.Utilities.UniqueModelStateItem), gscItem As GridSearchControl)
        Dim searchString As String = gscItem.GetSearchString(True)
        ' An empty search string adds no key, so the load runs unfiltered.
        If searchString <> String.Empty Then
            ' Get the default setting
            Dim settingValue As Boolean
            ' When the setting is missing it reads as False, so the current search text is carried
            ' into the reload by default.
            settingValue = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Always Reset Search", False)

            If settingValue = False Then
                customSearch.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchText", searchString, DbType.String, False))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remove tree handlers.
    ''' </summary>
    Private Sub RemoveTreeHandlers()
        Dim trcMaster = Me.TreeControllerForMasterForm
        Dim trcDissolve = Me.TreeControllerForDissolveForm
        ' Update the form once the new tree is loaded
        RemoveHandler trcMaster.DataLoaded, AddressOf Me.m_treeControllerMaster_DataLoaded
        RemoveHandler trcDissolve.DataLoaded, AddressOf Me.m_treeControllerDissolve_DataLoaded

    End Sub

    ''' <summary>
    ''' Creates the and set tree controller.
    ''' </summary>
    ''' <param name="ListActionKey">The list action key.</param>
    ''' <returns>UniqueGridTreeController.</returns>
    Protected Function CreateAndSetTreeControllerMaster(ByVal ListActionKey As String, searchGUID As Guid) As UniqueGridTreeController
        Me.m_treeControllerMaster = Me.CreateTreeController(listActionKey:=ListActionKey, grdControl:=Me.grdMaster, searchGUID:=searchGUID)
        Return Me.m_treeControllerMaster
    End Function

    ''' <summary>
    ''' Creates the and set tree controller.
    ''' </summary>
    ''' <param name="ListActionKey">The list action key.</param>
    ''' <returns>UniqueGridTreeController.</returns>
    Protected Function CreateAndSetTreeControllerDissolve(ByVal ListActionKey As String, searchGUID As Guid) As UniqueGridTreeController
        Me.m_treeControllerDissolve = Me.CreateTreeController(listActionKey:=ListActionKey, grdControl:=Me.grdDissolve, searchGUID:=searchGUID)
        Return Me.m_treeControllerDissolve
    End Function

    ''' <summary>
    ''' Creates the tree controller.
    ''' </summary>
    ''' <param name="grdControl">The GRD control.</param>
    ''' <returns>UniqueGridTreeController.</returns>
    Protected Overridable Function CreateTreeController(ByVal ListActionKey As String, grdControl As GridControl, searchGUID As Guid) As UniqueGridTreeController

        ' Create a new tree
        Dim newTree As New UniqueGridTreeController(grdControl.UltraGrid, New UniqueActionSet(ListActionKey, Nothing, Nothing, Nothing, Nothing, Nothing))
        ' The new controller is returned without being stored. The CreateAndSet functions assign
        ' it to the pane's field.
        newTree.SwapCelltoRow = True

        newTree.UseSearchOnDemand = True

        Return newTree
    End Function

#End Region

#End Region      'Tree Handling

    ''' <summary>
    ''' Both panes load from the same "NumberPlanListing.LIST" action and differ only in the GUID
    ''' they search for. Returns False on any failure, whether InitForm_DoInit reports one or an
    ''' exception is thrown. Exceptions are shown in a message box rather than passed on.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal masterGUID As System.Guid, ByVal dissolveGUID As Guid) As Boolean
        Try
            ' Load the tree
            Me.LoadNumberPlanListingTrees(masterGUID, dissolveGUID)

            ' Clear grids on dispose to prevent data from preloading while things
            Me.grdMaster.ClearGridContents(String.Empty, True)
            Me.grdDissolve.ClearGridContents(String.Empty, True)

            ' Initialize the form (load control with results, etc)
            If InitForm_DoInit("NumberPlanListing.LIST") = True Then

                Return True
            End If
            ' Error loading all objects required for the listings. Display an error and disable them
            Me.searchMaster.DisableSearch()
            Me.searchDissolve.DisableSearch()
            ' The error text is shown inside each grid, so the user sees it in both panes.
            Me.grdMaster.ClearGridContents("An error occurred while loading the data for this form", True)
            Me.grdDissolve.ClearGridContents("An error occurred while loading the data for this form", True)
            Return False
        Catch ex As Exception
            DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>Init the Form</summary>
    ''' <returns>Boolean</returns>
    Private Function InitForm_DoInit(ByVal listActionKey As String) As Boolean
        Try
            ' Initialize the grid (load and format the grid columns)
            InitForm_DoInit_InitGrid(listActionKey)

            ' Initialize the search control
            InitForm_DoInit_InitSearchControl()

            Return True
        Catch ex As Exception
            ' Errors are shown here and swallowed. The caller only sees False.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Initializes the grid.
    ''' </summary>
    ''' <returns>Boolean.</returns>
    Protected Overridable Function InitForm_DoInit_InitGrid(ByVal listActionKey As String) As Boolean
        ' Get the model state
        Dim modelState As New ModelState(listActionKey)

        ' Initialize the grid (load formatting and load records
        InitForm_DoInit_InitGrid_InitControl(modelState, True)

        ' This always returns True. A failure surfaces only as an exception, which InitForm_DoInit
        ' catches.
        Return True
    End Function

    ''' <summary>
    ''' Initializes this grids control actions
    ''' </summary>
    ''' <param name="modelList">The model list</param>
    ''' <param name="loadDataOnInit">if set to <c>true</c> [load data on init].</param>
    Protected Overridable Sub InitForm_DoInit_InitGrid_InitControl(modelList As ModelState, loadDataOnInit As Boolean)
        ' Initialize the grid, loading data only when specified to (typically this is done later using linking etc. when 
        Me.grdMaster.InitControl(modelList, initializeGrid:=False, FormatDefaultColumns:=True, loadDataOnInit:=loadDataOnInit)
        ' Both grids are initialized from the same ModelState instance.
        Me.grdDissolve.InitControl(modelList, initializeGrid:=False, FormatDefaultColumns:=True, loadDataOnInit:=loadDataOnInit)
    End Sub

    Protected Overridable Sub InitForm_DoInit_InitSearchControl()
        ' Initialize the search
        searchMaster.InitControl(grdMaster, "", True, False)
        searchDissolve.InitControl(grdDissolve, "", True, False)

    End Sub

End Class
