' Creates the tables, plus what the two subscriber views are built from, then empties
' SubscriberMain and Site and adds one site. Subscriber inserts a subscriber on that site with a
' given account type and commanding officer. LastNames runs a request and returns the last names
' of its first table in the order they came back. One test lists a commanding officer's
' subscribers by its GUID; the other lists the unofficial detail, where account type 0 appears and
' type 1 does not.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Subscriber lists whose handlers filtered on a name their view lacks (the database answered "Invalid column
''' name"): a commanding officer's managed subscribers and the unofficial subscribers' detail.
''' </summary>
Public Class SubscriberFilterColumnTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The fixed table list is joined with WithSources for both views, and Distinct drops names
        ' that occur more than once.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings", "CommandingOfficer", "Profile_Main"}.
                        Concat(DaoTestDatabase.WithSources("SubCommandingOfficerResolved")).Concat(DaoTestDatabase.WithSources("SubscriberUnofficialDetail")).Distinct.ToArray)
        ' Clearing both tables before each test keeps one test's subscribers out of the other's
        ' list; every subscriber then points at the single site a0.
        DaoTestDatabase.Execute(m_db.ConnectionString, "DELETE FROM SubscriberMain; DELETE FROM Site; INSERT INTO Site (GUID, Site) VALUES ('0c000000-0000-4000-8000-0000000000a0', 'S1')")
    End Sub

    ''' <summary>
    ''' No exception is allowed, and the names keep the returned order; Assert.Equal against an
    ''' array compares both order and count.
    ''' </summary>
    Private Function LastNames(ms As ModelState) As String()
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Last_Name"))).ToArray()
    End Function

    ''' <summary>
    ''' The last name doubles as the user name, and the commanding officer GUID is written as given,
    ''' with no officer row behind it.
    ''' </summary>
    Private Sub Subscriber(guid As String, lastName As String, accountType As Integer, commandingOfficer As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SubscriberMain (GUID, SiteGUID, Last_Name, First_Name, User_Name, Account_Type, CommandingOfficerGUID, Publishing_Option, DateAdded, Is_Portal_Administrator, Portal_Request, Authorized, Disabled) " &
                                "VALUES ('" & guid & "', '0c000000-0000-4000-8000-0000000000a0', '" & lastName & "', 'A', '" & lastName & "', " & accountType & ", '" & commandingOfficer & "', 0, '2025-03-01', 0, 0, 1, 0)")
    End Sub

    <Fact>
    Public Sub CommandingOfficerListsTheSubscribersItManages()
        ' The two subscribers differ only in their officer, c1 or c2, so asking for c1 must return
        ' only the first one.
        Subscriber("0c000000-0000-4000-8000-0000000000a1", "Smith", 0, "0c000000-0000-4000-8000-0000000000c1")
        Subscriber("0c000000-0000-4000-8000-0000000000a2", "Jones", 0, "0c000000-0000-4000-8000-0000000000c2")
        Dim ms As New ModelState("CommandingOfficer.LIST.Managed")
        ms.HashTable("GUID") = New Guid("0c000000-0000-4000-8000-0000000000c1")

        Assert.Equal({"Smith"}, LastNames(ms))
    End Sub

    <Fact>
    Public Sub UnofficialDetailListsTheUnofficialSubscribers()
        Subscriber("0c000000-0000-4000-8000-0000000000a3", "Brown", 0, "0c000000-0000-4000-8000-0000000000c1")
        ' Both subscribers share officer c1 and differ only in account type, so the list is
        ' separated by type alone: type 0 is listed, type 1 is not.
        Subscriber("0c000000-0000-4000-8000-0000000000a4", "Green", 1, "0c000000-0000-4000-8000-0000000000c1")

        Assert.Equal({"Brown"}, LastNames(New ModelState("Subscribers.LIST.ListUnofficialDetail")))
    End Sub
End Class
