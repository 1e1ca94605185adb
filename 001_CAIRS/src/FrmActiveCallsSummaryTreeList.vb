' Shows active calls as a summary grid grouped by call type, with child rows for each group loaded
' on demand. Filters come from the four properties: the site when set, plus one of billing
' account, organization or extension. LoadList sends the filter and the group-by field to the base
' load. When the tree controller is created, the handler builds the child band, which holds a
' search item that each LoadList call refreshes so the child rows use the same filters. Once the
' data is in, the shared call summary manager formats the grid and the minutes column.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique
Imports Unique.CAIRS.Common

Public Class FrmActiveCallsSummaryTreeList
#Region "Fields"
    ''' <summary>
    ''' Taken from GridControl1 in the constructor, after InitializeComponent has created the
    ''' control; used again once data has loaded.
    ''' </summary>
    Private WithEvents m_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents m_treeController As UniqueGridTreeController
    ''' <summary>
    ''' Guid.Empty, or an empty extension, means that filter is not applied.
    ''' </summary>
    Private m_BillingAccountGUID As Guid
    Private m_OrganizationGUID As Guid
    Private m_ExtensionNumber As String
    Private m_siteGUID As Guid
    ''' <summary>
    ''' Stays Nothing until the tree controller is created; LoadList skips the refresh while it is
    ''' Nothing.
    ''' </summary>
    Private m_childSearchGroupItem As Utilities.UniqueModelStateItem

#End Region

#Region "Properties"
    Public Property BillingAccountGUID() As Guid
        Get
            Return m_BillingAccountGUID
        End Get
        Set(ByVal value As Guid)
            m_BillingAccountGUID = value
        End Set
    End Property
    Public Property OrganizationGUID() As Guid
        Get
            Return m_OrganizationGUID
        End Get
        Set(ByVal value As Guid)
            m_OrganizationGUID = value
        End Set
    End Property

    Public Property Extension() As String
        Get
            Return m_ExtensionNumber
        End Get
        Set(ByVal value As String)
            m_ExtensionNumber = value
        End Set
    End Property
    Public Property SiteGUID() As Guid
        Get
            Return m_siteGUID
        End Get
        Set(ByVal value As Guid)
            m_siteGUID = value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ActiveCalls, Nothing), True, True)
        InitializeComponent()
        m_ultraGrid = Me.GridControl1.UltraGrid
    End Sub

    Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' Set on the action set before the base builds the controller, so the top band uses the
        ' summary list.
        p_actionSet.ListActionKey = "ActiveCalls.LIST.Summary"
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        m_treeController.UseLoadOnDemand = True
        Return m_treeController
    End Function
    ''' <summary>
    ''' Always ANDs the site with at most one other key, in the order billing account, organization,
    ''' extension. For example, with site, billing account and organization all set, it gives
    ''' SiteGUID = site AND BACGUID = account, and the organization is dropped. With nothing set,
    ''' the group is empty.
    ''' </summary>
    Private Function GetProperSearchGroup() As Utilities.Search.Group
        Dim returnValue As New Utilities.Search.Group(Utilities.Search.SearchOperator.[And])
        If m_siteGUID <> Guid.Empty Then
            returnValue.AddItemToSearch(New Utilities.Search.Item(Unique.CAIRS.Common.Schema.CallRecord.Fields.SiteGUID.ToString(), "=", m_siteGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If
        If m_BillingAccountGUID <> Guid.Empty Then
            returnValue.AddItemToSearch(New Utilities.Search.Item(Unique.CAIRS.Common.Schema.CallRecord.Fields.BACGUID.ToString(), "=", m_BillingAccountGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        ElseIf m_OrganizationGUID <> Guid.Empty Then
            returnValue.AddItemToSearch(New Utilities.Search.Item(Unique.CAIRS.Common.Schema.CallRecord.Fields.OrgGUID.ToString(), "=", m_OrganizationGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        ElseIf m_ExtensionNumber <> String.Empty Then
            returnValue.AddItemToSearch(New Utilities.Search.Item(Unique.CAIRS.Common.Schema.CallRecord.Fields.Extension.ToString(), "=", m_ExtensionNumber, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If

        Return returnValue
    End Function
    Public Overrides Function LoadList() As Boolean
        Dim paramList As New List(Of Utilities.UniqueModelStateItem)
        paramList.Add(New Utilities.UniqueModelStateItem("SearchController_SearchGroup", GetProperSearchGroup(), DbType.Object, False))
        ' Replaces the child band's filter with one built from the current properties, so property
        ' changes made between loads also reach the child rows.
        If m_childSearchGroupItem IsNot Nothing Then m_childSearchGroupItem.ValueInModelState = GetProperSearchGroup()
        ' Groups the top rows by Call_Type. The child band passes the same key name back.
        paramList.Add(New Utilities.UniqueModelStateItem("Summary_GroupByField", Schema.CallRecord.Fields.Call_Type.ToString(), DbType.String, False))
        Return MyBase.LoadList(paramList)
    End Function
    Private Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
        treeController.PrimaryBand.AllowSort = True

        ' The child band uses the plain ActiveCalls list rather than the summary list.
        Dim childBand = treeController.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("ActiveCalls.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        childBand.BandCaption = "Call Type"
        childBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Dim callTypeGroupField As String = ViewGroupRelatedColumn(Schema.CallRecord.Fields.Call_Type.ToString())
        childBand.ParentRowSearchColumns.Add(New Utilities.UniqueModelStateItem("Summary_GroupByField", callTypeGroupField, DbType.String, False))
        ' Passes the call-type column under its own name.
        childBand.ParentRowSearchColumns.Add(New Utilities.UniqueModelStateItem(callTypeGroupField, callTypeGroupField))
        ' Built when the controller is created; LoadList sets its group again, so the children use the
        ' same filters as the top rows.
        m_childSearchGroupItem = New Utilities.UniqueModelStateItem("SearchController_SearchGroup", GetProperSearchGroup(), DbType.Object, False)
        childBand.ParentRowSearchColumns.Add(m_childSearchGroupItem)

        treeController.PrimaryBand.SearchByChildBand = True
    End Sub

    ''' <summary>
    ''' Returns the name unchanged, so the group-by value and the column key are the same string.
    ''' </summary>
    Private Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Return viewGroupName
    End Function

    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        ' Uses the grid saved in the constructor.
        FrmActiveCallsMenu.CallSummaryManager.ManageSummary(m_ultraGrid, True)
        Dim callsActions As New Unique.CAIRS.Common.Actions.ActiveCalls
        ' The schema comes from a new ActiveCalls action, which gives the display name of the
        ' Minutes field for the duration handling.
        Dim schema As Unique.CAIRS.Common.Schema.View.CallRecordList = callsActions.DisplayList.SchemaRef
        Dim fieldName As String
        fieldName = schema.Fn(Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Minutes, False)
        FrmActiveCallsMenu.CallSummaryManager.ManageCallDurationField(TreeController, fieldName)
        Return True
    End Function

    ''' <summary>
    ''' Runs when TreeControllerCreated fires, so the child band exists before any child rows load.
    ''' </summary>
    Private Sub FrmActiveCallsSummaryTreeList_TreeControllerCreated(treeController As UniqueGridTreeController) Handles Me.TreeControllerCreated
        CreateTreeControllerChildBands(treeController)
    End Sub
End Class
