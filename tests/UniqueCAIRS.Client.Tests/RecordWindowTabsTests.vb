Imports Unique.Framework.SystemSetting.Data
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Record windows' tabs: the calls tab, the lists loaded for a parent record with its drop-downs limited to it,
''' the sub forms a window creates as a tab is shown, and the site's history tab. The lists' batches are answered
''' here (one row a band, a key and a date), as a custom load does, and kept to be looked at.
''' </summary>
Public Class RecordWindowTabsTests
    Implements IDisposable

    ''' <summary>Answers each list of the tree's batch with one row and keeps the top band's model.</summary>
    Private Class Loads
        Public ReadOnly Models As New List(Of Unique.Utilities.ModelState)
        Public Sub Answer(ByVal model As Unique.Utilities.ModelState)
            Models.Add(DirectCast(model.ModelList(0), Unique.Utilities.ModelState))
            For Each m As Unique.Utilities.ModelState In model.ModelList
                Dim t As New DataTable("List")
                t.Columns.Add("GUID", GetType(Guid))
                t.Columns.Add("Date_Time", GetType(Date))
                t.Rows.Add(Guid.NewGuid(), Date.Today)
                Dim ds As New DataSet
                ds.Tables.Add(t)
                m.HashTable("DataSet") = ds
            Next
        End Sub
        ''' <summary>The tree of a list form, with its batch answered here.</summary>
        Public Function Answered(ByVal tree As UniqueGridTreeController) As UniqueGridTreeController
            GetType(UniqueGridTreeController).GetField("m_customLoadDelegate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                SetValue(tree, New UniqueGridTreeController.LoadDataDelegate(AddressOf Answer))
            Return tree
        End Function
    End Class

    Private Class CallsTab
        Inherits CAIRS.FrmActiveCallsSummaryTreeList
        Public ReadOnly Loads As New Loads
        Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As UniqueGridTreeController
            Return Loads.Answered(MyBase.CreateTreeController(grid, p_actionSet))
        End Function
    End Class

    Private Class ServiceLogTab
        Inherits CAIRS.FrmServiceManagerLogByRecord
        Public ReadOnly Loads As New Loads
        Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As UniqueGridTreeController
            Return Loads.Answered(MyBase.CreateTreeController(grid, p_actionSet))
        End Function
    End Class

    Private Class OrganizationsTab
        Inherits CAIRS.FrmGenericOrgListAssoc
        Public ReadOnly Loads As New Loads
        Public Sub New()
            MyBase.New(New Unique.CAIRS.Common.Actions.SupervisingManager)
        End Sub
        Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As UniqueGridTreeController
            Return Loads.Answered(MyBase.CreateTreeController(grid, p_actionSet))
        End Function
    End Class

    ''' <summary>A record window that shows a tab's list as the supervising manager's Organizations tab does.</summary>
    Private Class RecordWindow
        Inherits CAIRS.FrmGenericEditMain
        Public Shared ReadOnly Record As Guid = Guid.NewGuid()
        Public Organizations As OrganizationsTab
        Public Sub New()
            MyBase.New(Nothing, New Unique.CAIRS.Common.Actions.SupervisingManager, Nothing, Nothing)
        End Sub
        Protected Overrides ReadOnly Property GuidFieldValue As Guid
            Get
                Return Record
            End Get
        End Property
        Public Sub ShowOrganizations()
            CreateAndShowSubForm(Organizations)
        End Sub
    End Class

    Private Class SiteWindow
        Inherits CAIRS.FrmSiteMain
        Public HistoryShown As Boolean
        Public Sub New()
            MyBase.New(Nothing)
        End Sub
        Protected Overrides Sub ShowHistory()
            HistoryShown = True
        End Sub
        Public Sub Click(ByVal key As String)
            ManageCustomActions(Me, New ToolClickEventArgs(New StateButtonTool(key), Nothing))
        End Sub
    End Class

    Private ReadOnly m_signedIn As Unique.CAIRS.Common.CommonBase.Interfaces.IPrivileges = ApplicationData.Privileges

    ''' <summary>Each test runs signed in as an administrator (the lists ask whether their rows may be edited), its messages kept quiet.</summary>
    Public Sub New()
        CAIRS.DisplayMessage.SuppressMessages = True
        ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ApplicationData.Privileges = m_signedIn
    End Sub

    ''' <summary>The calls tab (its LoadList hands its criteria to the base list) loads once, with the organization's calls.</summary>
    <Fact>
    Public Sub TheCallsTabLoadsTheOrganizationsCallsOnce()
        Dim organization As Guid = Guid.NewGuid()
        Using tab As New CallsTab With {.OrganizationGUID = organization}
            tab.LoadList()
            Dim model As Unique.Utilities.ModelState = tab.Loads.Models.Single()
            Dim search = DirectCast(model.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
            Assert.Contains(search.Items.Cast(Of Unique.Utilities.Search.Item), Function(i) i.FieldName.EndsWith("OrgGUID") AndAlso organization.Equals(i.ParameterValue))
        End Using
    End Sub

    ''' <summary>
    ''' A list loaded for a parent record with its drop-downs limited to it (the service log, an equipment's items)
    ''' lists the parent's rows, and its rows are added under that parent; without the limit the same.
    ''' </summary>
    <Fact>
    Public Sub AListLoadedForAParentWithItsDropdownsLimitedKeepsTheParent()
        For Each limit In {True, False}
            Dim record As Guid = Guid.NewGuid()
            Using tab As New ServiceLogTab
                Assert.True(tab.LoadList(record, limit))
                Assert.Equal(record, tab.Loads.Models.Single().HashTable("GUID"))
                Assert.Equal(limit, tab.Loads.Models.Single().HashTable.ContainsKey("LimitDropdownGUID"))
                Assert.Equal(record, tab.TreeController.PrimarySearchGuid)
            End Using
        Next
    End Sub

    ''' <summary>A tab's list that the window creates as it is shown is loaded with the window's record, once.</summary>
    <Fact>
    Public Sub ATabCreatedAsItIsShownListsTheWindowsRecord()
        Using w As New RecordWindow
            w.Show()
            w.ShowOrganizations()
            w.ShowOrganizations()
            Dim model As Unique.Utilities.ModelState = w.Organizations.Loads.Models.Single()
            Assert.Equal(RecordWindow.Record, model.HashTable("GUID"))
            Assert.True(w.Organizations.Visible)
        End Using
    End Sub

    ''' <summary>The site window's History tool shows the history; its own General tool is its own.</summary>
    <Fact>
    Public Sub TheSiteWindowsHistoryToolShowsItsHistory()
        Using w As New SiteWindow
            w.Click(CAIRS.FrmSiteMain.CustomKeys.ViewDetails)
            Assert.False(w.HistoryShown)
            w.Click(CAIRS.FrmGenericEditMain.HistoryToolKey)
            Assert.True(w.HistoryShown)
        End Using
    End Sub

End Class
