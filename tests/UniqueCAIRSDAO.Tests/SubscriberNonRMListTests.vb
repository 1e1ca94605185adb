' Seeds one resource manager and three subscribers, two enabled and one disabled, and ties the
' first enabled subscriber to the manager through RMSubscribers. Subscribers.LIST.NonRM must then
' return only the enabled subscriber that has no manager. The constructor installs the core
' manager and creates the tables the list reads.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The resource manager window lists the enabled subscribers who are not yet resource managers
''' (Subscribers.LIST.NonRM, from which a manager's subscribers are picked).
''' </summary>
Public Class SubscriberNonRMListTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Nothing is cleared here, so rows persist in the shared fixture database across tests in
        ' the class; there is only this one test.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CommandingOfficer", "OrgData", "ResourceManagerMain", "TCOMain", "SubscriberMain", "TCOSubscribers", "RMSubscribers", "Profile_Main", "SubscriberManagerAssocList")
    End Sub

    <Fact>
    Public Sub TheListHasTheEnabledSubscribersWithNoResourceManager()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO ResourceManagerMain (GUID, Resource_Manager) VALUES ('0d000000-0000-4000-8000-000000000001', 'Harbor RM')")
        ' The third subscriber has Disabled set to 1 and no manager, so it is left out for being
        ' disabled alone.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SubscriberMain (GUID, Last_Name, First_Name, User_Name, Account_Type, Publishing_Option, DateAdded, Is_Portal_Administrator, Portal_Request, Authorized, Disabled) VALUES " &
                                "('0d000000-0000-4000-8000-000000000002', 'Smith', 'Alice', 'asmith', 0, 0, '2025-03-01', 0, 0, 1, 0), " &
                                "('0d000000-0000-4000-8000-000000000003', 'Jones', 'Bob', 'bjones', 0, 0, '2025-03-01', 0, 0, 1, 0), " &
                                "('0d000000-0000-4000-8000-000000000004', 'Brown', 'Carol', 'cbrown', 0, 0, '2025-03-01', 0, 0, 1, 1)")
        ' This link to manager …001 puts subscriber …002 under a resource manager, which removes
        ' it from the list.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO RMSubscribers (GUID, RMGUID, SubscriberGUID) VALUES (NEWID(), '0d000000-0000-4000-8000-000000000001', '0d000000-0000-4000-8000-000000000002')")
        Dim ms As New ModelState("Subscribers.LIST.NonRM")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Last names are read from the first table in returned order; comparing with a one-element
        ' array requires exactly the second subscriber and nothing else.
        Dim names = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Last_Name"))).ToList()
        Assert.Equal({"Jones"}, names)
    End Sub
End Class
