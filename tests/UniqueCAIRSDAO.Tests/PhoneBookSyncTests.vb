' Checks the directory transfer and the phone book lookup save end to end. A set, its button, a
' number plan listing and a published directory line joining them are seeded. The
' WindowService.DirectoryTransferManager key then runs twice, and its ReturnValue must be 1 the
' first time and 0 the second. Finally a DirectoryLinePhoneBookLookup DataSet saved through its
' UPDATE key must change the listing made for that line.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The phone book's directory transfer through its keys: a number in use on a set gets a listing
''' once, and a saved lookup record is written to that listing.
''' </summary>
Public Class PhoneBookSyncTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SetMain", "SetButton", "DirectoryLine", "NumberPlanListing", "Assignment", "CrossConnect", "PhoneBookListing",
                        "AS5300Phone", "CiscoPhone", "CiscoButton", "CiscoDirectory",
                        "DirectoryLinePhoneBookLookup", "As5300PhoneBookLookup", "CiscoPhoneBookLookup")
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    <Fact>
    Public Sub NumberInUseGetsAListingThatASavedLookupUpdates()
        Dim line As New Guid("e2000000-0000-4000-8000-000000000302")
        Run("INSERT INTO SetMain (GUID, SiteGUID, Set_Device_Identifier) VALUES ('e2000000-0000-4000-8000-000000000300', NEWID(), 'SET-1')")
        Run("INSERT INTO SetButton (GUID, SetGUID, Button_Type, Button_Channel, Button_Number) VALUES ('e2000000-0000-4000-8000-000000000301', 'e2000000-0000-4000-8000-000000000300', 0, 0, 1)")
        Run("INSERT INTO NumberPlanListing (GUID, Directory_Number, Number_Type, NumberPlanGUID) VALUES ('e2000000-0000-4000-8000-000000000304', '1000', 0, NEWID())")
        ' The directory line links button …301 to listing …304 with Publishing = 1, which makes
        ' number 1000 a number in use on SET-1.
        Run("INSERT INTO DirectoryLine (GUID, SetButtonGUID, NumberPlanListingGUID, DirLinePropsGUID, Publishing) VALUES ('" & line.ToString & "', 'e2000000-0000-4000-8000-000000000301', 'e2000000-0000-4000-8000-000000000304', NEWID(), 1)")

        Dim transfer As New ModelState("WindowService.DirectoryTransferManager")
        WinServiceController.TransferControl(transfer, True, False)
        Dim again As New ModelState("WindowService.DirectoryTransferManager")
        ' The second run must add nothing, since the line already has its PhoneBookListing.
        WinServiceController.TransferControl(again, True, False)

        Assert.Null(transfer.Exception)
        Assert.Equal(1, CInt(transfer.HashTable("ReturnValue")))
        Assert.Equal(0, CInt(again.HashTable("ReturnValue")))
        ' The new listing is found by its DirectoryLineGUID and carries the plan listing's
        ' Directory_Number as its Telephone_Number.
        Assert.Equal("1000", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Telephone_Number FROM PhoneBookListing WHERE DirectoryLineGUID = '" & line.ToString & "'"))

        Dim lookup As New DataTable("DirectoryLinePhoneBookLookup")
        ' The table has the same name as the update key, and its row is keyed by the directory
        ' line's GUID, not by the phone book listing's.
        lookup.Columns.Add("GUID", GetType(Guid)) : lookup.Columns.Add("Directory_Number") : lookup.Columns.Add("Room")
        lookup.Rows.Add(line, "1000", "12B")
        Dim ds As New DataSet : ds.Tables.Add(lookup)
        Dim save As New ModelState("DirectoryLinePhoneBookLookup.UPDATE")
        save.HashTable("DataSet") = ds
        WinServiceController.TransferControl(save, True, False)

        Assert.Null(save.Exception)
        ' Room 12B must land on the listing found by DirectoryLineGUID, which shows that the
        ' lookup GUID is matched to the directory line.
        Assert.Equal("12B", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Room FROM PhoneBookListing WHERE DirectoryLineGUID = '" & line.ToString & "'"))
    End Sub

End Class
