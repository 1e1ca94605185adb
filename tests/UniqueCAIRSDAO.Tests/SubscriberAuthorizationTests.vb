' Seeds two enabled subscribers with distinct user names and passwords, then sends the portal's
' subscriber checks through Request. Request puts "User_Name" and "Password" in the HashTable and
' returns the dispatched ModelState. The tests check that a right password given under the wrong
' user name is refused. SELECT must answer False for a wrong password and only the named
' subscriber's row for a right one.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The portal's subscriber checks (Maintenance.SubscriberAuthorized, Maintenance.Subscriber.SELECT)
''' match the stored password for the subscriber named by User_Name.
''' </summary>
Public Class SubscriberAuthorizationTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings", "SubscriberMain")
        ' The constructor runs before each test on a shared database. Emptying the table first
        ' lets it insert the same two fixed rows again and leaves them the only subscribers.
        DaoTestDatabase.Execute(db.ConnectionString, "DELETE FROM SubscriberMain")
        DaoTestDatabase.Execute(db.ConnectionString, "INSERT INTO SubscriberMain (GUID, Last_Name, First_Name, User_Name, Password, Account_Type, Publishing_Option, DateAdded, Is_Portal_Administrator, Portal_Request, Authorized, Disabled) VALUES " &
                                "('0e000000-0000-4000-8000-000000000001', 'Smith', 'Alice', 'asmith', 'alicepw', 0, 0, '2025-03-01', 0, 0, 1, 0), " &
                                "('0e000000-0000-4000-8000-000000000002', 'Jones', 'Bob', 'bjones', 'bobpw', 0, 0, '2025-03-01', 0, 0, 1, 0)")
    End Sub

    ''' <summary>
    ''' Request does not check ms.Exception, so each test judges the result only by ReturnValue or
    ''' the returned DataTable.
    ''' </summary>
    Private Shared Function Request(action As String, userName As String, password As String) As ModelState
        Dim ms As New ModelState(action)
        ms.HashTable("User_Name") = userName
        ms.HashTable("Password") = password
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    <Fact>
    Public Sub AnotherSubscribersPasswordIsNotAuthorized()
        Assert.True(CBool(Request("Maintenance.SubscriberAuthorized", "asmith", "alicepw").HashTable("ReturnValue")))
        ' "bobpw" is the second subscriber's password. It must fail for the first user name, so
        ' the check ties the password to the named user and not to any subscriber.
        Assert.False(CBool(Request("Maintenance.SubscriberAuthorized", "asmith", "bobpw").HashTable("ReturnValue")))
    End Sub

    <Fact>
    Public Sub SelectReturnsOnlyTheNamedSubscriber()
        ' A wrong password gives False in ReturnValue. With the right one, Single fails unless
        ' exactly one row, the named subscriber's, comes back.
        Assert.False(CBool(Request("Maintenance.Subscriber.SELECT", "asmith", "bobpw").HashTable("ReturnValue")))
        Dim rows = DirectCast(Request("Maintenance.Subscriber.SELECT", "asmith", "alicepw").HashTable("DataTable"), DataTable).Rows
        Assert.Equal("Smith", rows.Cast(Of DataRow).Single()("Last_Name"))
    End Sub
End Class
