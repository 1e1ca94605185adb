' Seeds a number plan that uses standard directory link option 2 and the prefix "555", two
' listings numbered 1000 and 1001, and a directory line on 1000 only. It then runs the service's
' StandardDirectorySync key. The test expects one record reported and one StandardDirectory row,
' numbered prefix plus number, for the listing on the line.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The standard directory sync through its service key: the numbers of a linked number plan get
''' their prefixed standard directory records; with "configured numbers" only those on a set line.
''' </summary>
Public Class StandardDirectorySyncTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "NumberPlanMain", "NumberPlanListing", "StandardDirectory", "DirectoryLine", "CiscoDirectory", "AS5300Phone")
    End Sub

    <Fact>
    Public Sub ConfiguredNumbersOfALinkedPlanGetPrefixedRecords()
        Dim plan As Guid = Guid.NewGuid, configured As Guid = Guid.NewGuid
        ' The prefix is joined in front of the directory number: "555" and "1000" give "5551000".
        ' The mask "####" matches the four-digit dial length.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO NumberPlanMain (GUID, Months_Before_Reuse, Official, Number_Plan_Type, Dial_Length, Country_Code, Directory_Number_Mask, Number_Plan_Name, Standard_Directory_Link_Option, Standard_Directory_Prefix) VALUES ('" & plan.ToString & "', 0, 1, 0, 4, '1', '####', 'Main', 2, '555')")
        ' Both listings go in with one multi-row insert; only the first GUID is kept, because the
        ' second listing must get no record.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO NumberPlanListing (GUID, Directory_Number, Number_Type, NumberPlanGUID) VALUES ('" & configured.ToString & "', '1000', 0, '" & plan.ToString & "'), (NEWID(), '1001', 0, '" & plan.ToString & "')")
        ' Only the kept listing gets a directory line, which is what makes it a configured number.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO DirectoryLine (GUID, NumberPlanListingGUID) VALUES (NEWID(), '" & configured.ToString & "')")

        Dim ms As New ModelState("WindowService.StandardDirectorySync")
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' ReturnValue 1 counts the single listing that got a record; 1001 is skipped.
        Assert.Equal(1, CInt(ms.HashTable("ReturnValue")))
        Assert.Equal("5551000", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Standard_Directory_Number FROM StandardDirectory WHERE NumberPlanListingGUID = '" & configured.ToString & "'"))
        ' Counting the whole table holds only because this is the class's only test writing
        ' StandardDirectory in the shared fixture database.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM StandardDirectory")))
    End Sub

End Class
