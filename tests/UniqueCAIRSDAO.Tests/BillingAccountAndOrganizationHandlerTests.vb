' Calls three data-layer actions through WinServiceController.TransferControl, each with a
' ModelState built by hand, and checks the results with direct SQL. BillingAccount.LIST returns a
' DataSet that is searched for the inserted account. The dynamic-records action takes a FromDate
' and links only account rows still open on that date to a customer code named after the account
' number. The move action takes a GUID and a new parent and rewrites the moved organisation's
' parent and levels. The constructor and Dispose both sign out, so no session from another class's
' database carries over.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Handlers brought into the data layer, reached through the in-process dispatcher as the client
''' reaches them: the billing account list and its associated dynamic records utility, and the
''' organisation move (MoveOrgs).
''' </summary>
Public Class BillingAccountAndOrganizationHandlerTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Signed in afresh on this class's database (a session left by another class names its own database's user).
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "BillingAccount", "BillingAccountOrgAssoc", "OrgData", "BillingAccountSiteAssoc", "BillingAccountSubscriberAssoc", "SubscriberMain", "BillingAccountList", "OrganizationPath",
                        "BillingCustomerCode", "CustomerCodeAccountAssoc", "BillingFundedProgram", "BillingFundedProgramAccountAssoc", "CustomerCodeBilledAssignmentAssoc", "BilledAssignmentAccounts")
    End Sub

    ''' <summary>The signed-in user's session holds this test database's user: signed out, the next class signs in on its own.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub BillingAccountListKeyListsTheAccounts()
        Dim id As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Allow_Call_Charges, Allow_One_Time_Charges, Allow_Recurring_Charges, Account_Type, Mission_Funded, Mail_Delivery_Preference, EMail_Delivery_Preference) VALUES ('" & id.ToString & "', 'ACC-100', 1, 1, 1, 1, 0, 0, 0)")
        Dim ms As New ModelState("BillingAccount.LIST")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The first table is filtered by the random key, so other accounts in the shared database
        ' don't upset the Single() check.
        Dim listed As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
        Assert.Equal("ACC-100", listed.Select("GUID = '" & id.ToString & "'").Single()("Account_Number"))
    End Sub

    <Fact>
    Public Sub CreatingAssociatedDynamicRecordsSkipsAccountsClosedBeforeTheDate()
        Dim account As Guid = Guid.NewGuid, openAssignment As Guid = Guid.NewGuid, closedAssignment As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Allow_Call_Charges, Allow_One_Time_Charges, Allow_Recurring_Charges, Account_Type, Mission_Funded, Mail_Delivery_Preference, EMail_Delivery_Preference) VALUES ('" & account.ToString & "', 'ACC-200', 1, 1, 1, 1, 0, 0, 0)")
        ' One account gets two account rows: the first has a NULL Billing_End_Date, and the second
        ' ends well before FromDate. Each row gets its own random GUID and SiteGUID.
        For Each row In {Tuple.Create(openAssignment, "NULL"), Tuple.Create(closedAssignment, "'2020-01-31'")}
            DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO BilledAssignmentAccounts (GUID, BilledAssignmentGUID, ChargeType, SiteGUID, BillingAccountGUID, Billing_Start_Date, Billing_End_Date) VALUES ('{0}', '{1}', 0, '{2}', '{3}', '2019-01-01', {4})",
                                                                        Guid.NewGuid, row.Item1, Guid.NewGuid, account, row.Item2))
        Next
        Dim ms As New ModelState("BillingAccount.UPDATE.CreateAssociatedDynamicRecords")
        ' FromDate falls after the closed row's end date, so only the open row is expected to gain
        ' a customer code link.
        ms.HashTable("FromDate") = New Date(2021, 10, 1)

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The customer code is found by the account number and by its link to this account.
        ' Assert.IsType Of Guid fails unless the query returns a GUID, so a missing code or link
        ' fails here.
        Dim customerCode As Object = DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT cc.GUID FROM BillingCustomerCode cc INNER JOIN CustomerCodeAccountAssoc cca ON cca.CustomerCodeGUID = cc.GUID WHERE cc.Customer_Code = 'ACC-200' AND cca.BillingAccountGUID = '" & account.ToString & "'")
        Assert.IsType(Of Guid)(customerCode)
        ' The open assignment must be linked once to that code, and the closed assignment to no
        ' code at all.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM CustomerCodeBilledAssignmentAssoc WHERE CustomerCodeGUID = '" & customerCode.ToString & "' AND BilledAssignmentGUID = '" & openAssignment.ToString & "'")))
        Assert.Equal(0, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM CustomerCodeBilledAssignmentAssoc WHERE BilledAssignmentGUID = '" & closedAssignment.ToString & "'")))
    End Sub

    <Fact>
    Public Sub MovingAnOrganizationToTheTopRelevelsItAndEverythingBelowIt()
        Dim top As Guid = Guid.NewGuid, middle As Guid = Guid.NewGuid, bottom As Guid = Guid.NewGuid
        Dim org = New Unique.CAIRS.Common.Schema.OrgData
        ' Table and column names come from the OrgData schema through Fn and TableName, so the SQL
        ' follows the schema's names rather than literals.
        Dim key = org.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.GUID), parent = org.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.ParentGUID)
        Dim name = org.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.Organization_Name), level = org.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.Organization_Level)
        ' Builds a chain of three: Top at level 1 with no parent, Middle at level 2 under Top, and
        ' Bottom at level 3 under Middle. The parent column takes either SQL NULL or a quoted
        ' GUID, so Item2 carries its own quotes.
        For Each row In {Tuple.Create(top, "NULL", "Top", 1), Tuple.Create(middle, "'" & top.ToString & "'", "Middle", 2), Tuple.Create(bottom, "'" & middle.ToString & "'", "Bottom", 3)}
            DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO {0} ({1}, {2}, {3}, {4}) VALUES ('{5}', {6}, '{7}', {8})", org.TableName, key, parent, name, level, row.Item1, row.Item2, row.Item3, row.Item4))
        Next
        Dim ms As New ModelState("Organization.UPDATE.Move")
        ms.HashTable("GUID") = middle
        ' Guid.Empty as the new parent moves Middle to the top, and the last check expects the
        ' parent column to be NULL, not the empty GUID.
        ms.HashTable("NewParentGUID") = Guid.Empty

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Middle moves from level 2 to level 1. Bottom moves with it from level 3 to level 2,
        ' staying one level under Middle.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT " & level & " FROM " & org.TableName & " WHERE " & key & " = '" & middle.ToString & "'")))
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT " & level & " FROM " & org.TableName & " WHERE " & key & " = '" & bottom.ToString & "'")))
        Assert.IsType(Of DBNull)(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT " & parent & " FROM " & org.TableName & " WHERE " & key & " = '" & middle.ToString & "'"))
    End Sub

End Class
