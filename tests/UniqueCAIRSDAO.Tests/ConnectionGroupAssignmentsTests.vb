' Checks two list requests sent through the in-process dispatcher against a freshly built
' database. The group list must return one group's paths sorted by path number. The terminal list
' must return a terminal's path together with the rest of its group's paths. Each test reseeds the
' same two groups and three paths through AddGroups, then sends a ModelState through List, which
' turns key/GUID pairs into hashtable entries and returns the handler's DataSet. The constructor
' and Dispose both log out, so no sign-in carries between classes.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A connection group's Assignments tab (FrmConnectionGroupAssignmentList, Connectivity.LIST.ByConnectionGroup
''' with the group's GUID): the group's paths, in path order, and no other group's; and the paths of a
''' terminal on a group (a building's connection service, TerminalConnectionPath.LIST.ByTerminal), which
''' come with the group's paths to choose from.
''' </summary>
Public Class ConnectionGroupAssignmentsTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    ''' <summary>
    ''' Shared by every test of the class; its connection string is where all seeding SQL runs.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        ' CreateTables acts only on its first call for the fixture, so every table any test here
        ' needs is listed in one call. WithSources puts each view's sources before the view, and
        ' Union drops repeats while keeping that order, so the sources exist before each CREATE
        ' VIEW.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings"}.
                        Union(DaoTestDatabase.WithSources(View.ConnectionPathAssignmentList.ViewNameShared)).Union(DaoTestDatabase.WithSources("BuildingSiteView")).
                        Union(DaoTestDatabase.WithSources(View.TerminalAppearanceList.ViewNameShared)).Union({"TerminalFrame", "TerminalRowBlockPin"}).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    Private Sub AddGroups()
        ' Rows that name other rows are deleted before the rows they name, which lets every test
        ' reseed the shared database. Path 2 of CG-1 is inserted before path 1, so ordering by
        ' insertion alone cannot satisfy the path-order test.
        DaoTestDatabase.Execute(m_db.ConnectionString, "DELETE FROM ConnectionMultiple; DELETE FROM Terminal; DELETE FROM ConnectionPath; DELETE FROM ConnectionGroup;" &
            "INSERT INTO ConnectionGroup (GUID, Connection_Name) VALUES ('c0000000-0000-4000-8000-000000000051', 'CG-1'), ('c0000000-0000-4000-8000-000000000052', 'CG-2');" &
            "INSERT INTO ConnectionPath (GUID, ConnectionGroupGUID, Path_Number, Working, Reserved, Protected, Loaded) VALUES " &
            "('c0000000-0000-4000-8000-000000000062', 'c0000000-0000-4000-8000-000000000051', 2, 1, 1, 0, 1), " &
            "('c0000000-0000-4000-8000-000000000061', 'c0000000-0000-4000-8000-000000000051', 1, 1, 0, 0, 1), " &
            "('c0000000-0000-4000-8000-000000000063', 'c0000000-0000-4000-8000-000000000052', 1, 0, 0, 0, 1)")
    End Sub

    ''' <summary>
    ''' Expects values as alternating key and GUID-text pairs, so the count must be even; ("GUID",
    ''' "c0…51") sets HashTable("GUID") to that Guid. Fails the test if the dispatcher recorded an
    ''' exception, and otherwise returns the DataSet left under "DataSet".
    ''' </summary>
    Private Shared Function List(ByVal key As String, ParamArray values As Object()) As DataSet
        Dim ms As New ModelState(key)
        For i As Integer = 0 To values.Length - 1 Step 2
            ms.HashTable(values(i)) = New Guid(CStr(values(i + 1)))
        Next
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    <Fact>
    Public Sub TheTabListsTheGroupsPathsInPathOrder()
        AddGroups()

        ' Only CG-1's GUID is sent, so CG-2's path 1 must not appear.
        Dim rows = List("Connectivity.LIST.ByConnectionGroup", "GUID", "c0000000-0000-4000-8000-000000000051").Tables(0).Rows.Cast(Of DataRow)

        ' The expected statuses follow the seeded flags: path 1 (Working 1, Reserved 0) is
        ' expected as Spare, and path 2 (Working 1, Reserved 1) as Reserved. The exact sequence
        ' checks both the group filter and the ascending Path_Number order.
        Assert.Equal({"1 Spare", "2 Reserved"}, rows.Select(Function(r) CStr(r("Path_Number")) & " " & CStr(r("Status"))))
    End Sub

    <Fact>
    Public Sub ATerminalsPathsOnAGroupComeWithTheGroupsPathsToChooseFrom()
        AddGroups()
        ' The terminal reaches path 1 of CG-1 only through its ConnectionMultiple row.
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "DELETE FROM Building; INSERT INTO Building (GUID, SiteGUID, Building_Name) VALUES ('c0000000-0000-4000-8000-000000000004', NEWID(), 'B-1');" &
            "INSERT INTO Terminal (GUID, BuildingGUID, Terminal_Name) VALUES ('c0000000-0000-4000-8000-000000000070', 'c0000000-0000-4000-8000-000000000004', 'T-1');" &
            "INSERT INTO ConnectionMultiple (GUID, TerminalGUID, ConnectionPathGUID) VALUES (NEWID(), 'c0000000-0000-4000-8000-000000000070', 'c0000000-0000-4000-8000-000000000061')")

        ' The group GUID goes under ConnectionGUID next to the terminal GUID, so the handler can
        ' add the group's paths as choices.
        Dim data = List("TerminalConnectionPath.LIST.ByTerminal", "GUID", "c0000000-0000-4000-8000-000000000070", "ConnectionGUID", "c0000000-0000-4000-8000-000000000051")

        ' Sorting first makes the check ignore row order. Exactly {1, 2} means the terminal's
        ' linked path 1 is not listed twice, and CG-2's path 1 would show up as an extra 1.
        Assert.Equal({1, 2}, data.Tables(Unique.CAIRS.Common.Schema.ConnectionPath.TblName).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(Unique.CAIRS.Common.Schema.ConnectionPath.Fields.Path_Number.ToString()))).OrderBy(Function(n) n))
    End Sub
End Class
