' Checks that listing a TCO group's managers returns only the subscribers linked to that group
' through TCOSubscribers. The test seeds one group, two subscribers and one link row, and puts the
' group's GUID in the ModelState under "GUID". It then runs the key through TransferControl and
' expects a list holding only the linked subscriber's last name.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The TCO group's window lists the group's subscribers (TCOMain.LIST.Managers) under the display key
''' Subscribers.List.WithAssoc, which the Subscribers display class fills itself (it has no display item classes).
''' </summary>
Public Class TCOGroupSubscriberListTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Besides the tables every class here creates, this class creates the org, resource
        ' manager, subscriber and association tables. RMSubscribers, Profile_Main and
        ' SubscriberManagerAssocList are left empty.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CommandingOfficer", "OrgData", "ResourceManagerMain", "TCOMain", "SubscriberMain", "TCOSubscribers", "RMSubscribers", "Profile_Main", "SubscriberManagerAssocList")
    End Sub

    <Fact>
    Public Sub TheGroupsListHasItsSubscribers()
        ' Fixed GUIDs let the link row and the HashTable entry refer to the same group without
        ' sharing variables.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TCOMain (GUID, Telephone_Control_Officer_Group, Limit_By_Organization, Limit_By_Account, Limit_Billing_Detail_By_Organization) " &
                                "VALUES ('0c000000-0000-4000-8000-000000000001', 'Harbor TCO', 0, 0, 0)")
        ' Both subscribers are authorized (1) and not disabled (0), so the two differ only in
        ' whether a link row exists.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SubscriberMain (GUID, Last_Name, First_Name, User_Name, Account_Type, Publishing_Option, DateAdded, Is_Portal_Administrator, Portal_Request, Authorized, Disabled) VALUES " &
                                "('0c000000-0000-4000-8000-000000000002', 'Smith', 'Alice', 'asmith', 0, 0, '2025-03-01', 0, 0, 1, 0), " &
                                "('0c000000-0000-4000-8000-000000000003', 'Jones', 'Bob', 'bjones', 0, 0, '2025-03-01', 0, 0, 1, 0)")
        ' Only Smith (the GUID ending 0002) is linked to the group, and Jones has no
        ' TCOSubscribers row, so the expected list is {"Smith"}.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TCOSubscribers (GUID, TCOGUID, SubscriberGUID) VALUES (NEWID(), '0c000000-0000-4000-8000-000000000001', '0c000000-0000-4000-8000-000000000002')")
        Dim ms As New ModelState("TCOMain.LIST.Managers")
        ms.HashTable("GUID") = New Guid("0c000000-0000-4000-8000-000000000001")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim names = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Last_Name"))).ToList()
        ' Comparing the whole list fails if Jones appears or if Smith appears twice.
        Assert.Equal({"Smith"}, names)
    End Sub
End Class
