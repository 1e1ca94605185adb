' Checks the portal's current charges total for a subscriber across its accounts over one bill
' period. The seed links the subscriber to a TCO through TCOSubscribers, the TCO to an
' organisation through OrgTCOAssoc, and the organisation to an account through
' BillingAccountOrgAssoc. That account is then billed once, and the charges key must sum the three
' non-mission-funded charges of that bill.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The portal's subscriber view: the current charges of a subscriber over all of its accounts for one bill period
''' (PortalCurrentCharges.LIST.GetCurrentChargesForSMAllAcc with the period's start and end).
''' </summary>
Public Class PortalSubscriberCurrentChargesTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Calling Privileges.LogOut here and in Dispose starts the test with no signed-in user and
        ' leaves none for the tests after it.
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings"}.
                        Union(DaoTestDatabase.WithSources("PortalTCOPreviousCharge")).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub TheTotalOfAMonthsBillIsFoundByItsStartAndEnd()
        Dim org As Guid = Guid.NewGuid, tco As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid, subscriber As Guid = Guid.NewGuid
        ' The one BilledHistory row holds a one-time charge of 5, a recurring charge of 20 and a
        ' call charge of 2.5, so the expected total is 5 + 20 + 2.5 = 27.5.
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO OrgData (GUID, Organization_Name) VALUES ('" & org.ToString & "', 'Ops');" &
            "INSERT INTO TCOMain (GUID) VALUES ('" & tco.ToString & "');" &
            "INSERT INTO OrgTCOAssoc (GUID, OrgGUID, TCOGUID) VALUES (NEWID(), '" & org.ToString & "', '" & tco.ToString & "');" &
            "INSERT INTO TCOSubscribers (GUID, TCOGUID, SubscriberGUID) VALUES (NEWID(), '" & tco.ToString & "', '" & subscriber.ToString & "');" &
            "INSERT INTO BillingAccount (GUID, Account_Number) VALUES ('" & account.ToString & "', 'ACC-1');" &
            "INSERT INTO BillingAccountOrgAssoc (GUID, OrganizationGUID, BillingAccountGUID) VALUES (NEWID(), '" & org.ToString & "', '" & account.ToString & "');" &
            "INSERT INTO BilledHistory (GUID, BillingAccountGUID, Bill_From_Date, Bill_To_Date, Non_Mission_Funded_OneTime_Charge, Non_Mission_Funded_Recurring_Charge, Non_Mission_Funded_Call_Charge) " &
            "VALUES (NEWID(), '" & account.ToString & "', '2026-11-01', '2026-11-30', 5, 20, 2.5)")
        Dim ms As New ModelState("PortalCurrentCharges.LIST.GetCurrentChargesForSMAllAcc")
        ms.HashTable("SubscriberGUID") = subscriber
        ms.HashTable("FromDate") = New Date(2026, 11, 1)
        ' FromDate and ToDate equal the row's Bill_From_Date and Bill_To_Date exactly, so the bill
        ' is picked by its own start and end.
        ms.HashTable("ToDate") = New Date(2026, 11, 30)

        WinServiceController.TransferControl(ms, True, False)

        ' The total comes back as a single value under DataVALUE rather than as a table.
        Assert.Equal(27.5, CDbl(ms.HashTable("DataVALUE")))
    End Sub
End Class
