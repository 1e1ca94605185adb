' Shows configured items for one billing account in a list form built on the generic list-detail
' base. The constructor hooks the assigned grid's double-click to open a separate equipment form
' for the row's GUID. Callers load data by passing an account GUID, which becomes an AND search
' group handed to the base's async load as model state. The on-demand search flag is held in a
' field until the tree controller exists, then copied into it by the creation hook. Search options
' are turned on after each data load.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search
Imports System.Data
Imports Unique.Utilities



''' <summary>
''' List and detail view of Configured Item
''' </summary>
''' <remarks></remarks>
Public Class FrmConfiguredItemOverlappingAccountListDetail
    Inherits FrmGenericListDetails


    ''' <summary>
    ''' WithEvents lets the DoubleClickRow handler below follow whichever grid GetAssignedGrid
    ''' returns.
    ''' </summary>
    Private WithEvents m_grdResults As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Holds the on-demand setting only until m_treeController exists; after that the getter reads
    ''' the controller's value instead.
    ''' </summary>
    Private m_useSearchOnDemand As Boolean

    Public Sub New()
        ' Default construction builds both the grid and the search control, so the banner caption
        ' is always set on this path.
        Me.New(True, True)
    End Sub

    Protected Sub New(ByVal p_createGridControl As Boolean, ByVal p_createSearchControl As Boolean)
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet _
            ("ConfiguredItemByAccount.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), _
            p_createGridControl, p_createSearchControl)

        InitializeComponent()
        ' Assigned after InitializeComponent so GridControl1 already exists; a subclass can
        ' override GetAssignedGrid to wire a different grid.
        m_grdResults = Me.GetAssignedGrid()
        If p_createSearchControl Then
            ' Guarded because the BannerLabelText setter also writes to GridSearchControl1.
            Me.BannerLabelText = "(Double click to edit)"
        End If

    End Sub

    Protected Overridable Function GetAssignedGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Me.GridControl1.UltraGrid
    End Function

    Public Property BannerLabelText() As String
        Get
            Return m_actionSet.CustomCaption
        End Get
        Set(ByVal Value As String)
            ' Written to both the action set and the search control so they show the same caption;
            ' the getter reads only the action set.
            Me.m_actionSet.CustomCaption = Value
            Me.GridSearchControl1.BannerLabelText = Value
        End Set
    End Property

    Public Property BannerImage() As System.Drawing.Image
        Get
            Return Me.m_actionSet.ImageForBanner
        End Get

        Set(ByVal Value As System.Drawing.Image)
            Me.m_actionSet.ImageForBanner = Value
            Me.GridSearchControl1.BannerImage = Value
        End Set
    End Property

    Private Sub m_grdResults_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_grdResults.DoubleClickRow
        Me.DoubleClickRow(e.Row)
    End Sub

    Protected Sub DoubleClickRow(ByVal gridRow As UltraGridRow)
        Dim configuredItemByAccountGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells("GUID").Value)
        ' A row whose GUID cell yields Guid.Empty is reported instead of opening a form with no
        ' record.
        If configuredItemByAccountGuid = Guid.Empty Then
            DisplayMessage.Show("Cannot find the record reference for this row.", "Error opening record")
        Else
            ' Here we create a new form each time.
            Dim formConfiguredItemAccountEquipment As FrmConfiguredItemAccountEquipmentMain
            formConfiguredItemAccountEquipment = New FrmConfiguredItemAccountEquipmentMain(Nothing, Nothing)
            formConfiguredItemAccountEquipment.ShowForm(configuredItemByAccountGuid)
        End If

    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        ' Carries over a value set on this form before the controller was created.
        treeController.UseSearchOnDemand = Me.UseSearchOnDemand
    End Sub

    Public Property UseSearchOnDemand() As Boolean
        Get
            If Me.m_treeController IsNot Nothing Then
                Return Me.m_treeController.UseSearchOnDemand
            Else
                Return Me.m_useSearchOnDemand
            End If
        End Get
        Set(ByVal Value As Boolean)
            Me.m_useSearchOnDemand = Value
            If Me.m_treeController IsNot Nothing Then
                Me.m_treeController.UseSearchOnDemand = Me.m_useSearchOnDemand
            End If
        End Set
    End Property

    Public Sub LoadListAsyncByAccountGuid(ByVal accountGuid As Guid)
        Dim configuredItemLoadGroup As New Group(SearchOperator.AND)
        ' Matches rows whose billing account field equals the given GUID, compared as DbType.Guid.
        configuredItemLoadGroup.AddItemToSearch(New Item(ConfiguredItemByAccount.Fields.BillingAccountGuid.ToString, "=", accountGuid, DbType.Guid))

        Dim modelState As New List(Of UniqueModelStateItem)

        ' The group reaches the base load as a constant state item keyed by the search
        ' controller's SearchGroup entry.
        modelState.Add(UniqueModelStateItem.CreateForConstant(Unique.CAIRS.Common.StateItems.SearchController.SearchGroup, configuredItemLoadGroup))
        MyBase.LoadListAsync(modelState)
    End Sub


    Public Overrides Sub EditRecord(ByVal rowManager As ControlUtilities.GridTreeController.UniqueRowManager)
        'Should not be implemented for this type of Detail class
    End Sub

    Protected Overloads Overrides Function LoadList_AfterDataLoaded() As Boolean
        'We want to show the search option by default for the Configured Item / Account / Equipment
        Me.GridSearchControl1.ShowSearchOptions = True

        'Leave to base for further specific action on Results grid
        Return MyBase.LoadList_AfterDataLoaded()
    End Function

End Class
