' A site picker: it loads every site once through a model-state action, indexes the rows by site
' GUID and by parent GUID, and serves a grid tree controller band by band from those in-memory
' tables. The private LoadData must succeed before the tree callbacks run, because
' LoadDataDelegate and its helpers read m_modelSiteData, the two dictionaries and the site-level
' range it fills. The public LoadData and LoadDataAsync instead build a controller with no
' callback. Before each load the search control is detached, and it is bound again when the
' controller raises DataLoaded. Grid cell changes and row double-clicks copy the row's GUID, name
' and code into the selection properties and then raise SiteSelectionChanged or
' SiteSelectionFinalized.
Imports Unique.Utilities
Imports UT = Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.ComboBoxes
Imports Unique.CAIRS.Common.Schema.Tables
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.ClientFacade.Enums
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Core.Business.Enums

Public Class SiteSelectionManager

Const mc_TrueText As String = "True"
Const mc_FalseText As String = "False"
Const mc_SiteSelectionGroup As String = "Site Selection Control"
Const mc_ControlHeight As Integer = 17
Const mc_HorizontalControlGap As Integer = 5
Const mc_VerticalControlGap As Integer = 5
Const mc_HeaderWidth As Integer = 85
    
#Region "Events"

    ''' <summary>
    ''' Carries the site GUID that was selected when the event was raised; the constructor is
    ''' Friend, so only this assembly creates these arguments.
    ''' </summary>
    Public Class SiteSelectedEventArgs
        Inherits System.EventArgs

#Region "Constructors"
        Friend Sub New(ByVal p_selectedSiteGUID As System.Guid)
            m_selectedSiteGUID = p_selectedSiteGUID
        End Sub

#End Region

#Region "Event Properties"
        Private m_selectedSiteGUID As System.Guid
        Public ReadOnly Property SelectedSiteGUID() As System.Guid
            Get
                Return m_selectedSiteGUID
            End Get
        End Property
#End Region

    End Class
    ''' <summary>
    ''' Raised on every grid cell change after the selection properties are updated; the GUID is
    ''' Guid.Empty when the changed cell is Nothing.
    ''' </summary>
    Public Event SiteSelectionChanged(ByVal sender As Object, ByVal e As SiteSelectedEventArgs)
    ''' <summary>
    ''' Raised on a row double-click, after the selection is taken from that row.
    ''' </summary>
    Public Event SiteSelectionFinalized(ByVal sender As Object, ByVal e As SiteSelectedEventArgs)
#End Region

#Region "Properties"


#Region "Selected Site Properties"

    ''' <summary>
    '''  The current selected SiteGuid
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Property SelectedSiteGUID() As System.Guid
        Get
            Return m_selectedSiteGUID
        End Get
        Private Set(ByVal value As System.Guid)
            ' The setter is private, so only this class changes the GUID; LoadData(searchString)
            ' resets only the GUID, leaving name and code at their last values until the next grid
            ' selection.
            m_selectedSiteGUID = value
        End Set
    End Property
    Private m_selectedSiteGUID As System.Guid

    ''' <summary>
    '''  The current selected site name
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Property SelectedSiteName() As String
        Get
            Return m_selectedSiteName
        End Get
        Set(ByVal value As String)
            m_selectedSiteName = value
        End Set
    End Property
    Private m_selectedSiteName As String

    ''' <summary>
    '''  The current selected site code
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Property SelectedSiteCode() As String
        Get
            Return m_selectedSiteCode
        End Get
        Set(ByVal value As String)
            m_selectedSiteCode = value
        End Set
    End Property
    Private m_selectedSiteCode As String
#End Region

#End Region

#Region "Set Selected Site By Input"

    ''' <summary>
    ''' A Nothing cell clears all three selection values; otherwise the cell's row decides the
    ''' selection.
    ''' </summary>
    Private Sub SetSelectedSiteByGridCell(ByVal gridCell As UltraGridCell)
        If gridCell Is Nothing Then
            Me.SelectedSiteGUID = System.Guid.Empty
            Me.SelectedSiteName = String.Empty
            Me.SelectedSiteCode = String.Empty
        Else
            SetSelectedSiteByGridRow(gridCell.Row)
        End If
    End Sub

    ''' <summary>
    ''' The GUID column is keyed by the enum name directly, while name and code column keys come
    ''' from Fn(..., False) on a new SiteInfoWithPath.
    ''' </summary>
    Private Sub SetSelectedSiteByGridRow(ByVal gridRow As UltraGridRow)
        If gridRow Is Nothing Then
            Me.SelectedSiteGUID = System.Guid.Empty
            Me.SelectedSiteName = String.Empty
            Me.SelectedSiteCode = String.Empty
        Else
            Dim hash As New Schema.View.SiteInfoWithPath
            Me.SelectedSiteGUID = GuidHelper.ObjectToGuid(gridRow.Cells(SiteInfoWithPath.Fields.GUID.ToString).Value)
            Me.SelectedSiteName = gridRow.Cells(hash.Fn(SiteInfoWithPath.Fields.Site_Name, False)).Value.ToString
            Me.SelectedSiteCode = gridRow.Cells(hash.Fn(SiteInfoWithPath.Fields.Site_Code, False)).Value.ToString
        End If
    End Sub
#End Region

#Region "Site Hierarchy"


#Region "DataSetProperties"
    ''' <summary>
    ''' The dataset that the site list action put into the model state under "DataSet"; it is usable
    ''' only after the private LoadData has transferred successfully.
    ''' </summary>
    Private ReadOnly Property DsAllSites() As DataSet
        Get
            Return DirectCast(m_modelSiteData.HashTable.Item("DataSet"), DataSet)
        End Get
    End Property

    ''' <summary>
    ''' Table 0 holds the site rows; any other tables in the dataset are copied into every band's
    ''' dataset as dropdown lists.
    ''' </summary>
    Private ReadOnly Property DtAllSites() As DataTable
        Get
            Return DsAllSites.Tables(0)
        End Get
    End Property

    ''' <summary>
    '''  Dictionary containing all sites in the database where the key is  the SiteGUID 
    '''  and the value is the datarow.
    ''' </summary>
    Public ReadOnly Property AllSitesByGUID() As Generic.Dictionary(Of Guid, DataRow)
        Get
            ' The first access triggers an unfiltered load; if that transfer fails the dictionary
            ' was never assigned, so Nothing is returned.
            If m_dictSiteByGUID Is Nothing Then
                LoadData(String.Empty)
            End If
            Return m_dictSiteByGUID
        End Get
    End Property

#End Region

    ''' <summary>
    ''' WithEvents keeps the DataLoaded handler attached to whichever controller is currently
    ''' assigned here.
    ''' </summary>
    Private WithEvents m_treeSiteList As UniqueGridTreeController
    Private m_modelSiteData As UT.ModelState

    Private m_dictSiteByGUID As Generic.Dictionary(Of Guid, DataRow)
    ''' <summary>
    ''' Groups site rows under their ParentGUID so a child band request is answered by one lookup
    ''' instead of scanning the table.
    ''' </summary>
    Private m_dictByParentSiteGUID As Generic.Dictionary(Of System.Guid, List(Of DataRow))

    ''' <summary>
    ''' Nullable so "no rows seen yet" differs from a real level; both stay Nothing when the site
    ''' table is empty.
    ''' </summary>
    Private MinimumSiteLevel As Int32?
    Private MaximumSiteLevel As Int32?

#Region "Site Action Key Properties"

    Public ReadOnly Property ActionSiteList() As String
        Get
            Return "Maintenance.LIST.SiteWithStandardSearch"
        End Get
    End Property

    ''' <summary>
    '''  The action set associated with the list of sites
    ''' </summary>
    ''' <returns>UniqueActionSet</returns>
    ''' <remarks>The visible text is the plural text</remarks>
    Public ReadOnly Property SiteListActionSet() As CAIRS.ControlUtilities.Generic.UniqueActionSet
        Get
            ' A new action set is built on each read, with "Sites" as the visible text.
            Return New ControlUtilities.Generic.UniqueActionSet _
             (Me.ActionSiteList, Nothing, Nothing, Nothing, Nothing, "Sites")
        End Get
    End Property
#End Region


#End Region

#Region "Load Site Data Async"
    ''' <summary>
    ''' Disposes the old controller and builds a new one without a load callback, then loads
    ''' asynchronously; the search control is rebound in the DataLoaded handler.
    ''' </summary>
    Public Sub LoadDataAsync()
        ClearSearchManager()

        ObjectHelper.DisposeExistingObject(m_treeSiteList)
        m_treeSiteList = New UniqueGridTreeController(Me.grdSite.UltraGrid, Me.SiteListActionSet)
        m_treeSiteList.UseLoadOnDemand = False
        m_treeSiteList.LoadDataAsync()
    End Sub
#End Region

#Region "Load Site Data"

    ''' <summary>
    ''' Same sequence as LoadDataAsync, but the load runs synchronously.
    ''' </summary>
    Public Sub LoadData()
        ClearSearchManager()

        ObjectHelper.DisposeExistingObject(m_treeSiteList)
        m_treeSiteList = New UniqueGridTreeController(Me.grdSite.UltraGrid, Me.SiteListActionSet)
        m_treeSiteList.UseLoadOnDemand = False
        m_treeSiteList.LoadData()
    End Sub

    Private Sub LoadData(ByVal searchString As String)
        'Clear the existing selected values
        Me.SelectedSiteGUID = System.Guid.Empty

        ObjectHelper.DisposeExistingObject(m_treeSiteList)
        ObjectHelper.DisposeExistingObject(m_modelSiteData)

        ClearSearchManager()
        ' The grid shows the loading text while the transfer runs and is cleared to blank once it
        ' succeeds.
        ClearGrid("Loading data . . .")


        m_modelSiteData = New UT.ModelState(ActionSiteList)
        If searchString <> String.Empty Then
            ' The search text goes into the model state only when it is non-empty.
            m_modelSiteData.HashTable.Item("SearchController_SearchText") = searchString
        End If
        ' A True result means m_modelSiteData now holds the site dataset, which every later step
        ' reads through DsAllSites.
        If WinController.TransferControl(m_modelSiteData, Me.FindForm, True) = True Then

            ClearGrid(String.Empty)

            ' Fill dictionaries
            Me.m_dictSiteByGUID = ADOMod.TransferDataTableToDictionary(Me.DtAllSites, SiteInfoWithPath.Fields.GUID.ToString)
            Me.m_dictByParentSiteGUID = ADOMod.TransferDataTableToDictionaryByGroup(Me.DtAllSites, SiteInfoWithPath.Fields.ParentGUID.ToString)

            ' Find minimum and maximum site level
            Me.MinimumSiteLevel = Nothing
            Me.MaximumSiteLevel = Nothing
            For Each objRow As Data.DataRow In Me.DtAllSites.Rows
                ' CByte throws OverflowException for levels outside 0 to 255. For levels 2, 4 and
                ' 3 the loop ends with a minimum of 2 and a maximum of 4.
                Dim currentLevel As Int32 = CInt(CByte(objRow.Item(SiteInfoWithPath.Fields.Site_Level.ToString)))
                If Me.MinimumSiteLevel.HasValue = False Then
                    Me.MinimumSiteLevel = currentLevel
                    Me.MaximumSiteLevel = currentLevel
                Else
                    If Me.MinimumSiteLevel.Value > currentLevel Then
                        Me.MinimumSiteLevel = currentLevel
                    End If
                    If Me.MaximumSiteLevel.Value < currentLevel Then
                        Me.MaximumSiteLevel = currentLevel
                    End If
                End If
            Next

            ' Create the grid controller
            m_treeSiteList = New UniqueGridTreeController(Me.grdSite.UltraGrid, Me.SiteListActionSet, AddressOf LoadDataDelegate)
            m_treeSiteList.LoadData()
        Else
            ' On failure the dictionaries and the level range keep the values from any earlier
            ' successful load.
            ClearGrid("An error occurred while attempting to load the site list.")
        End If
    End Sub

    Private Sub ClearGrid(ByVal textToDisplay As String)
        Me.grdSite.ClearGridContents(textToDisplay, True)
    End Sub

#Region "Load Data Callback"

    ''' <summary>
    ''' "Maintenance.PerformMultipleActions" is the initial request that sets up the root and child
    ''' bands. The site list key is a request for one parent's children. Any other key throws.
    ''' </summary>
    Private Sub LoadDataDelegate(ByVal p_modelState As UT.ModelState)
        Select Case p_modelState.ActionKey
            Case Is = "Maintenance.PerformMultipleActions"
                LoadDataDelegate_Initialize(p_modelState)
            Case Is = Me.ActionSiteList
                LoadDataDelegate_LoadChildData(p_modelState)
            Case Else
                Throw New System.ApplicationException("Action not supported in this context.  Action key = " + p_modelState.ActionKey)
        End Select
    End Sub

#Region "Load Child Data"
    Private Sub LoadDataDelegate_LoadChildData(ByVal p_modelState As UT.ModelState)
        ' The expanded parent's GUID arrives under "GUID", the key added to each child band's
        ' ParentRowSearchColumns.
        Dim selectedSiteGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))

        Dim dsFilteredSite As New DataSet
        ' Clone copies only the schema, so the band starts with an empty site table under the same
        ' table name.
        Dim dtFilteredSite As DataTable = Me.DtAllSites.Clone
        dsFilteredSite.Tables.Add(dtFilteredSite)

        ' Copy all mapped dropdown lists
        LoadDataDelegate__AddDropdownTables(dsFilteredSite)

        ' The dataset is stored before rows are added; because the same table object is filled
        ' afterwards, the model state sees the rows.
        p_modelState.HashTable.Item("DataSet") = dsFilteredSite

        Dim matchingRows As List(Of DataRow) = Nothing
        ' A parent with no children leaves the table empty rather than raising an error.
        If m_dictByParentSiteGUID.TryGetValue(selectedSiteGuid, matchingRows) = True Then
            For Each currentRow As Data.DataRow In matchingRows
                ' ItemArray copies the values, since a DataRow can belong to only one DataTable.
                dtFilteredSite.Rows.Add(currentRow.ItemArray)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Tables are matched by name, so the already-added site clone, which shares table 0's name, is
    ''' not replaced by a full copy.
    ''' </summary>
    Private Sub LoadDataDelegate__AddDropdownTables(ByVal dsToFill As DataSet)
        For Each currTable As DataTable In Me.DsAllSites.Tables
            If dsToFill.Tables.Contains(currTable.TableName) = False Then
                dsToFill.Tables.Add(currTable.Copy)
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Root rows are those with no parent, or whose parent is not among the loaded sites, for
    ''' example when a search left the parent out; every other row marks that nesting exists.
    ''' </summary>
    Private Sub LoadDataDelegate_Initialize(ByVal p_modelState As UT.ModelState)
        Dim hasChildSites As Boolean

        Dim dtFilteredSite As DataTable
        dtFilteredSite = Me.DtAllSites.Clone

        For Each objRow As Data.DataRow In Me.DtAllSites.Rows
            Dim parentSiteGuid As Guid = GuidHelper.ObjectToGuid(objRow.Item(SiteInfoWithPath.Fields.ParentGUID.ToString))
            If parentSiteGuid = Guid.Empty OrElse Me.m_dictSiteByGUID.ContainsKey(parentSiteGuid) = False Then
                ' Copy this site, because it has no parent that is visible in the grid.
                dtFilteredSite.Rows.Add(objRow.ItemArray)
            Else
                hasChildSites = True
            End If
        Next

        If hasChildSites Then
            LoadDataDelegate_Initialize_CreateChildBands(p_modelState)
        End If

        Dim dsFilteredSite As New DataSet
        dsFilteredSite.Tables.Add(dtFilteredSite)

        ' Copy all mapped dropdown lists
        LoadDataDelegate__AddDropdownTables(dsFilteredSite)

        ' The root state replaces entry 0 of ModelList, which must already exist and be a List(Of
        ' Object); child states are appended after it.
        Dim rootModelState As New ModelState(Me.m_modelSiteData.ActionKey)
        rootModelState.HashTable.Item("DataSet") = dsFilteredSite

        DirectCast(p_modelState.ModelList(), List(Of Object))(0) = rootModelState
    End Sub

    Private Sub LoadDataDelegate_Initialize_CreateChildBands(ByVal p_modelState As UT.ModelState)
        Dim treeNode As ZenleMexBand = Me.m_treeSiteList.PrimaryBand
        ' Create a child band before loading data, since
        ' we may load all levels of child data.
        Dim maxLevel As Int32 = Me.MaximumSiteLevel.Value - Me.MinimumSiteLevel.Value

        For i As Int32 = 1 To maxLevel ' Create the maximum nested levels
            'Load the child bands
            Dim childBand As ZenleMexBand = treeNode.AddChildBand(Me.SiteListActionSet, False)
            ' Each child band finds its rows by the parent row's "GUID" value, which
            ' LoadDataDelegate_LoadChildData reads back.
            childBand.ParentRowSearchColumns.Add(New UT.UniqueModelStateItem("GUID"))

            'Add a dataset for the child band
            Dim childDS As New DataSet
            Dim childDT As DataTable = Me.DtAllSites.Clone
            childDS.Tables.Add(childDT)

            ' Each band gets an empty site table; its rows arrive later through the child-data
            ' request.
            Dim childModelState As New UT.ModelState(Me.m_modelSiteData.ActionKey)
            childModelState.HashTable.Item("DataSet") = childDS

            DirectCast(p_modelState.ModelList(), List(Of Object)).Add(childModelState)

            ' Each new band is nested under the one created before it, forming a chain as deep as
            ' the level range.
            treeNode = childBand
        Next
    End Sub
#End Region

#End Region

#Region "Tree Event Handlers"

    ''' <summary>
    ''' The search control is bound only after the controller reports its data loaded, so it never
    ''' searches a half-filled grid.
    ''' </summary>
    Private Sub m_treeSiteList_DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSiteList.DataLoaded
        InitSearchManager()
    End Sub

#End Region

#Region "Search Manager"
    Private Sub ClearSearchManager()
        ' Passing Nothing as the controller detaches the search control from the tree that is
        ' about to be disposed.
        srchSite.InitControl(Nothing, "", False, True)
    End Sub

    Private Sub InitSearchManager()
        'Set the active tree controller
        srchSite.InitControl(Me.m_treeSiteList, False)
    End Sub
#End Region

#Region "Grid Event Handlers"

    Private Sub grdSite_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdSite.DoubleClickRow
        ' The selection is updated before the event is raised, so handlers can read
        ' SelectedSiteName and SelectedSiteCode.
        SetSelectedSiteByGridRow(e.Row)
        RaiseEvent SiteSelectionFinalized(Me, New SiteSelectedEventArgs(Me.SelectedSiteGUID))
    End Sub

    Private Sub grdSite_GridCellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdSite.GridCellChange
        ' Any cell change, not only a change of row, updates the selection and raises
        ' SiteSelectionChanged.
        SetSelectedSiteByGridCell(e.Cell)
        RaiseEvent SiteSelectionChanged(Me, New SiteSelectedEventArgs(Me.SelectedSiteGUID))
    End Sub

#End Region

End Class
