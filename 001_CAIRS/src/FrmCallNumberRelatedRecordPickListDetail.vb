' Lists, for one call number, the sets, cell phones, Cisco phones and AS5300 phones that carry it,
' each kind in its own grid. LoadListAsync stores the number, then rebuilds all four grid tree
' controllers. Each loader disposes its old controller, builds a new one over its grid, and passes
' one AND search group that matches a single number field against the stored call number.
' ReloadData repeats this with the last stored number. Double-clicking a row in any grid opens
' that record in its detail form.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.GuidHelper
Imports Unique.Utilities.ObjectHelper
Imports Unique.Utilities.Search
Imports Unique.Utilities.CollectionsHelper
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Partial Public Class FrmCallNumberRelatedRecordPickListDetail
    Inherits FrmGenericListDetails
    ''' <summary>
    ''' Written only by LoadListAsync and read by all four loaders, so ReloadData searches for
    ''' whatever number was last passed in; before the first LoadListAsync call it is Nothing.
    ''' </summary>
    Private m_lastCallNumber As String

    Public Sub New()
        MyBase.New(Nothing, False, False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GridControl1 = grdSets
        GridSearchControl1 = srchHidden

        FormLayoutUltraDockManager = UltraDockManager1
    End Sub
    Public Overloads Sub LoadListAsync(ByVal p_callNumber As String)

        ' Stored before the loaders run because each loader reads this field rather than taking
        ' the number as a parameter.
        m_lastCallNumber = p_callNumber

        ' No loader depends on another's result, so the order of these four calls passes no data
        ' between them.
        LoadCellPhoneListAsync()
        LoadSetListAsync()
        LoadCiscoSetListAsync()
        LoadAS5300SetListAsync()
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' Always False, since the form only lists and opens records and holds no edits of its
            ' own.
            Return False
        End Get
    End Property

    Public Overrides Function ReloadData() As Boolean
        ' Reports True whatever the four loads later return.
        LoadListAsync(m_lastCallNumber)
        Return True
    End Function
#Region "Sets"
    Private WithEvents m_treeSets As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadSetListAsync()

        ' The old controller is disposed before the field is replaced, so each reload leaves one
        ' controller per grid. Reassigning the WithEvents field moves the DoubleClickRow handler
        ' to the new instance.
        ObjectHelper.DisposeExistingObject(m_treeSets)
        m_treeSets = Nothing

        'Create and initialize grid tree
        Dim setManager As New Unique.CAIRS.Common.Actions.SetManagement
        ' The action set carries only the list key; the other five arguments are Nothing.
        m_treeSets = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdSets.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(setManager.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim setListSchema As New SetManagementList()
        Dim rootGroup As New Group(SearchOperator.AND)
        ' Exact string equality with no SQL function applied, so a search for "5551234" matches
        ' only rows whose Number is exactly that text.
        rootGroup.AddItemToSearch(New Item(setListSchema.Fn(SetManagementList.Fields.Number, False), "=", m_lastCallNumber, DbType.String, "", SimpleSqlFunctionType.None))

        Dim parameters As New List(Of Unique.Utilities.UniqueModelStateItem)
        ' All four loaders hand their search group over as constant model state under this same
        ' key.
        parameters.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", rootGroup))
        m_treeSets.LoadDataAsync(parameters)

    End Sub

    Private Sub m_treeSets_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSets.DoubleClickRow
        ' Sets open through FrmSetManagementList's helper, built from the clicked grid row, while
        ' the other three grids read the row's GUID column instead.
        Dim rowHelper As New FrmSetManagementList.EditRecordHelper(e.RowManager.RelatedGridRow)
        rowHelper.ShowSetRecordFromSettings(Nothing)
    End Sub
#End Region
#Region "Cell Phones"
    Private WithEvents m_treeCellPhones As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadCellPhoneListAsync()

        ObjectHelper.DisposeExistingObject(m_treeCellPhones)
        m_treeCellPhones = Nothing

        'Create and initialize grid tree
        Dim cellPhoneAction As New Unique.CAIRS.Common.Actions.CellPhone
        m_treeCellPhones = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdCellPhones.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(cellPhoneAction.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim rootGroup As New Group(SearchOperator.AND)
        ' Cell phones match on the telephone number field that the action's DisplayList supplies,
        ' not on a separately built schema object.
        rootGroup.AddItemToSearch(New Item(cellPhoneAction.DisplayList.FnTelephoneNumber(False), "=", m_lastCallNumber, DbType.String, "", SimpleSqlFunctionType.None))

        Dim parameters As New List(Of Unique.Utilities.UniqueModelStateItem)
        parameters.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", rootGroup))
        m_treeCellPhones.LoadDataAsync(parameters)

    End Sub

    Private Sub m_treeCellPhones_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCellPhones.DoubleClickRow
        ' Each double-click converts the row's GUID column and opens it in a newly created cell
        ' phone form.
        Dim objectGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        Dim cellPhoneForm As New FrmCellPhoneMain(Nothing, 0L, Nothing)
        cellPhoneForm.ShowForm(objectGuid)
    End Sub
#End Region
#Region "Cisco Phones"
    Private WithEvents m_treeCisco As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadCiscoSetListAsync()

        ObjectHelper.DisposeExistingObject(m_treeCisco)
        m_treeCisco = Nothing

        'Create and initialize grid tree
        Dim ciscoSetManager As New Unique.CAIRS.Common.Actions.CiscoPhone
        m_treeCisco = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdCisco.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(ciscoSetManager.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        ' The schema comes from a fresh Cisco DisplayList, and the match is on its eligibility
        ' phone number field.
        Dim ciscoSetListSchema As CiscoMenuList = (New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayList).SchemaRef
        Dim rootGroup As New Group(SearchOperator.AND)
        rootGroup.AddItemToSearch(New Item(ciscoSetListSchema.Fn(CiscoMenuList.Fields.SchemaEligibilityPhoneNumber, False), "=", m_lastCallNumber, DbType.String, "", SimpleSqlFunctionType.None))

        Dim parameters As New List(Of Unique.Utilities.UniqueModelStateItem)
        parameters.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", rootGroup))
        m_treeCisco.LoadDataAsync(parameters)

    End Sub
    Private Sub m_treeCisco_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCisco.DoubleClickRow
        ' Same pattern as the cell phone grid: the GUID column is converted and handed to a new
        ' Cisco phone form.
        Dim objectGuid As System.Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        Dim ciscoPhoneForm As New FrmCiscoPhoneMain(Nothing, 0L, Nothing)


        ciscoPhoneForm.ShowForm(objectGuid)
    End Sub

#End Region

#Region "AS5300 Phones"

    Private WithEvents m_treeAS5300 As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadAS5300SetListAsync()

        ObjectHelper.DisposeExistingObject(m_treeAS5300)
        m_treeAS5300 = Nothing

        'Create and initialize grid tree
        Dim AS5300SetManager As New Unique.CAIRS.Common.Actions.AS5300Phone
        m_treeAS5300 = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdAS5300.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(AS5300SetManager.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        ' The schema comes from a fresh AS5300 DisplayList; the match below is on its
        ' TelephoneNumber field.
        Dim AS5300SetListSchema As AS5300MenuList = (New Unique.CAIRS.Common.Display.Keys.AS5300Phone.DisplayList).SchemaRef
        Dim rootGroup As New Group(SearchOperator.AND)
        rootGroup.AddItemToSearch(New Item(AS5300SetListSchema.Fn(AS5300MenuList.Fields.TelephoneNumber, False), "=", m_lastCallNumber, DbType.String, "", SimpleSqlFunctionType.None))

        Dim parameters As New List(Of Unique.Utilities.UniqueModelStateItem)
        parameters.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", rootGroup))
        m_treeAS5300.LoadDataAsync(parameters)

    End Sub
    Private Sub m_treeAS5300_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeAS5300.DoubleClickRow
        ' Same pattern as the other phone grids: the GUID column is converted and handed to a new
        ' AS5300 form.
        Dim objectGuid As System.Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        Dim AS5300PhoneForm As New FrmAS5300Main(Nothing, 0L, Nothing)


        AS5300PhoneForm.ShowForm(objectGuid)
    End Sub

#End Region

End Class
