Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Framework.SystemSetting.Data

''' <summary>
''' The organization menu's Organization Tree view (FrmBasicOrganizationMenu): each level lists the organizations
''' below a row of the level above, down to a top organization's great-grandchild.
''' </summary>
Public Class OrganizationTreeMenuTests
    Implements IDisposable

    Private Shared ReadOnly TopOrg As New Guid("64b00000-0000-4000-8000-000000000010")
    Private Shared ReadOnly ChildOrg As New Guid("64b00000-0000-4000-8000-000000000001")
    Private Shared ReadOnly GrandchildOrg As New Guid("64b00000-0000-4000-8000-000000000002")
    Private Shared ReadOnly GreatGrandchildOrg As New Guid("64b00000-0000-4000-8000-000000000003")

    ''' <summary>
    ''' The menu as the main window makes it, with a tree whose lists are answered as 018's Organization answers them:
    ''' LIST.Root the organizations with no parent, LIST.AllSubsBelowParent those whose ParentGUID is the model's
    ''' GUID (DAOBase.DoList's parent search).
    ''' </summary>
    Private Class OrganizationMenu
        Inherits CAIRS.FrmBasicOrganizationMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
            Return New UniqueGridTreeController(grdPickList.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(listActionKey, Nothing, Nothing, Nothing, Nothing, "Organization"), AddressOf Answer)
        End Function

        Private Shared Sub Answer(ByVal model As Unique.Utilities.ModelState)
            If model.ActionKey = "Maintenance.PerformMultipleActions" Then
                For Each list As Unique.Utilities.ModelState In model.ModelList
                    Answer(list)
                Next
                Return
            End If
            Dim t As New DataTable("OrgData")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("ParentGUID", GetType(Guid))
            t.Columns.Add("Organization_Name", GetType(String))
            Dim parent As Object = If(model.ActionKey = "Organization.LIST.Root", Nothing, If(TypeOf model.HashTable("GUID") Is Guid, model.HashTable("GUID"), Guid.Empty))
            For Each entry In {New Object() {TopOrg, Nothing, "Top Org"}, New Object() {ChildOrg, TopOrg, "Child Division"},
                               New Object() {GrandchildOrg, ChildOrg, "Grandchild Branch"}, New Object() {GreatGrandchildOrg, GrandchildOrg, "Great Section"}}
                If Object.Equals(entry(1), parent) Then t.Rows.Add(entry(0), If(entry(1), DBNull.Value), entry(2))
            Next
            Dim ds As New DataSet
            ds.Tables.Add(t)
            model.HashTable("DataSet") = ds
        End Sub
    End Class

    Private ReadOnly m_signedIn As Unique.CAIRS.Common.CommonBase.Interfaces.IPrivileges = ApplicationData.Privileges

    ''' <summary>Signed in as an administrator; a message the menu shows (a row that failed to load) fails the test where it comes up.</summary>
    Public Sub New()
        CAIRS.DisplayMessage.SuppressMessages = True
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, AddressOf MessageShown
        ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
    End Sub

    Private Shared Sub MessageShown(ByVal message As CAIRS.DisplayMessageArgs)
        Throw New InvalidOperationException("The menu showed: " & message.Title & " " & message.Message, message.Exception)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ApplicationData.Privileges = m_signedIn
        RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, AddressOf MessageShown
        CAIRS.DisplayMessage.SuppressMessages = False
    End Sub

    ''' <summary>The organization names of rows as the grid shows them (a first cell read loads the collection).</summary>
    Private Shared Function Names(ByVal rows As UltraDataRowsCollection) As List(Of String)
        If rows.Count > 0 Then rows(0).GetCellValue(0)
        Return Enumerable.Range(0, rows.Count).Select(Function(i) CStr(rows(i)("Organization_Name"))).ToList()
    End Function

    <Fact>
    Public Sub ExpandingATopOrganizationShowsItsChildrenAndTheirChildren()
        Using form As New OrganizationMenu()
            form.Show()
            form.ChangeView("Organization Tree")
            Dim tree = form.TreeControllerForForm
            form.GetUltraGrid().Rows(0).Expanded = True

            Dim childBand = tree.PrimaryBand.ChildBandList.Single()
            Dim children = tree.RootRowsCollection(0).GetChildRows(childBand.RelatedUltraDataBand)
            Assert.Equal({"Child Division"}, Names(children))
            Assert.Equal({"Grandchild Branch"}, Names(children(0).GetChildRows(childBand.ChildBandList.Single().RelatedUltraDataBand)))
        End Using
    End Sub

    <Fact>
    Public Sub TheWholeTreeLoadsEveryLevelBelowTheTopOrganization()
        Using form As New OrganizationMenu()
            form.Show()
            form.ChangeView("Organization Tree")
            Dim tree = form.TreeControllerForForm

            Assert.True(tree.FetchAllDataFromServer(Nothing, False))

            ' Each level's first row, down the bands the tree has.
            Dim levels As New List(Of String)
            Dim rows = tree.RootRowsCollection
            Dim band = tree.PrimaryBand
            While band.HasChildBand AndAlso rows.Count > 0
                band = band.ChildBandList.Single()
                rows = rows(0).GetChildRows(band.RelatedUltraDataBand)
                levels.AddRange(Names(rows))
            End While
            Assert.Equal({"Child Division", "Grandchild Branch", "Great Section"}, levels)
        End Using
    End Sub

End Class
