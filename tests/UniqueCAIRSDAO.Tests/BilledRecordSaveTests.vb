' Drives saves and deletes of circuits and subscribers through
' WinServiceController.TransferControl and checks their billing side effects with direct SQL. Each
' save test loads a record with a .SELECT action and hands the returned DataSet to the matching
' .UPDATE action in a second ModelState. The test then counts or reads rows in the database. The
' circuit classes insert the same fixed circuit key. The subscriber class clears SubscriberMain
' and Site before each test and inserts one subscriber whose site shares its key.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A circuit opened (its billed assignment added with the circuit's site) and saved as it is
''' keeps its one billed assignment.
''' </summary>
Public Class CircuitBilledAssignmentSaveTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Circuit", "CircuitType", "OrgData", "SubscriberMain", "TCOSubscribers", "TCOMain", "ComponentSubscriberView", "BilledAssignment", "BilledAssignmentCircuitAssoc")
    End Sub

    <Fact>
    Public Sub OpenedCircuitSavesAsItIs()
        ' The circuit starts with no BilledAssignment row, so the one row counted at the end is
        ' whatever the load and the save produce between them.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Circuit (GUID, SiteGUID, Circuit_Name, Trouble_Restoration_Priority, Default_Needed_Paths, Official) VALUES ('5eed0000-0000-4000-8000-000000000011', NEWID(), 'CKT-1', '1', 1, 1)")
        Dim ms As New ModelState("Circuit.SELECT")
        ms.HashTable("GUID") = New Guid("5eed0000-0000-4000-8000-000000000011")
        WinServiceController.TransferControl(ms, True, False)
        Dim save As New ModelState("Circuit.UPDATE")
        ' The loaded DataSet itself goes to the update. No field is changed, so SetModified on the
        ' first row is what makes the save treat it as edited.
        save.HashTable("DataSet") = DirectCast(ms.HashTable("DataSet"), DataSet)
        DirectCast(save.HashTable("DataSet"), DataSet).Tables(0).Rows(0).SetModified()

        WinServiceController.TransferControl(save, True, False)

        ' Exactly one row must exist after both actions; a second row would mean the save added a
        ' billed assignment beside the one the load made.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM BilledAssignment")))
    End Sub
End Class

''' <summary>
''' A circuit renamed on its screen renames its billed assignment and keeps the old name as a
''' closed row under it.
''' </summary>
Public Class CircuitRenameBilledAssignmentTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Circuit", "CircuitType", "OrgData", "SubscriberMain", "TCOSubscribers", "TCOMain", "ComponentSubscriberView", "BilledAssignment", "BilledAssignmentCircuitAssoc")
    End Sub

    <Fact>
    Public Sub RenamedCircuitRenamesItsBilledAssignment()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Circuit (GUID, SiteGUID, Circuit_Name, Trouble_Restoration_Priority, Default_Needed_Paths, Official) VALUES ('5eed0000-0000-4000-8000-000000000011', NEWID(), 'CKT-1', '1', 1, 1)")
        Dim ms As New ModelState("Circuit.SELECT")
        ms.HashTable("GUID") = New Guid("5eed0000-0000-4000-8000-000000000011")
        WinServiceController.TransferControl(ms, True, False)
        Dim save As New ModelState("Circuit.UPDATE")
        ' No SetModified is needed here. Assigning Circuit_Name on an unchanged DataRow already
        ' moves it to the Modified state.
        save.HashTable("DataSet") = ms.HashTable("DataSet")
        DirectCast(save.HashTable("DataSet"), DataSet).Tables(0).Rows(0)("Circuit_Name") = "CKT-2"

        WinServiceController.TransferControl(save, True, False)

        ' After the rename, one billed assignment carries the new name. The old name survives only
        ' on a row whose Delete_Date is set.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM BilledAssignment WHERE Item_Number_or_Name = 'CKT-2'")))
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM BilledAssignment WHERE Item_Number_or_Name = 'CKT-1' AND Delete_Date IS NOT NULL")))
    End Sub
End Class

''' <summary>
''' A subscriber's save links the billing account of its BillingAccountGUID; its delete frees the
''' sets that name it.
''' </summary>
Public Class SubscriberSaveTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' One key serves as both the site's GUID and the subscriber's GUID, so the inserted
    ''' subscriber's SiteGUID points at the inserted site.
    ''' </summary>
    Private Const Subscriber As String = "5eed0000-0000-4000-8000-000000000013"

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SubscriberMain", "OrgData", "BillingAccount", "BillingAccountSubscriberAssoc", "BilledAssignment", "BilledAssignmentSubscriberAssoc", "SetMain", "SubscriberMainCustomerCodeAssoc", "BillingCustomerCode", "CommandingOfficer", "Profile_Main", "UnassignedSubBillingAccounts", "SystemMetadataMain", "SystemMetadataAssociation", "UserLookup", "SubscriberBillingAccountView")
        ' The constructor runs before every test on the same database. Clearing both tables first
        ' means the fixed keys can be inserted again, leaving exactly one subscriber and one site
        ' each time.
        DaoTestDatabase.Execute(m_db.ConnectionString, "DELETE FROM SubscriberMain; DELETE FROM Site; INSERT INTO Site (GUID, Site) VALUES ('" & Subscriber & "', 'S1'); INSERT INTO SubscriberMain (GUID, SiteGUID, Last_Name, User_Name) VALUES ('" & Subscriber & "', '" & Subscriber & "', 'Doe', 'jdoe')")
    End Sub

    <Fact>
    Public Sub SaveLinksTheChosenAccount()
        Dim account As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number) VALUES ('" & account.ToString & "', 'A1')")
        Dim ms As New ModelState("Subscribers.SELECT")
        ms.HashTable("GUID") = New Guid(Subscriber)
        WinServiceController.TransferControl(ms, True, False)
        Dim save As New ModelState("Subscribers.UPDATE")
        save.HashTable("DataSet") = ms.HashTable("DataSet")
        ' Assigning BillingAccountGUID on the loaded row marks it Modified. The check below
        ' expects the update to turn this value into a BillingAccountSubscriberAssoc row.
        DirectCast(save.HashTable("DataSet"), DataSet).Tables(0).Rows(0)("BillingAccountGUID") = account

        WinServiceController.TransferControl(save, True, False)

        ' Execute returns the stored Guid. Its ToString gives lowercase hyphenated digits, the
        ' same form as the constant, so the string comparison holds.
        Assert.Equal(Subscriber, DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT SubscriberGUID FROM BillingAccountSubscriberAssoc WHERE BillingAccountGUID = '" & account.ToString & "'").ToString)
    End Sub

    <Fact>
    Public Sub DeleteFreesItsSets()
        ' The set gets random set and site keys; only its SubscriberGUID ties it to the subscriber
        ' being deleted.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SetMain (GUID, SiteGUID, SubscriberGUID) VALUES (NEWID(), NEWID(), '" & Subscriber & "')")
        Dim ms As New ModelState("Subscribers.DELETE")
        ms.HashTable("GUID") = New Guid(Subscriber)

        ' The delete takes only the GUID, with no DataSet loaded first.
        WinServiceController.TransferControl(ms, True, False)

        ' The count covers every SetMain row that names any subscriber. This test is the only one
        ' in the class that inserts into SetMain, so any leftover link fails it.
        Assert.Equal(0, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM SetMain WHERE SubscriberGUID IS NOT NULL")))
    End Sub
End Class
