' Checks that DirectoryNumberAssigned.LIST returns only directory lines flagged as assigned. The
' test seeds one site and one set. AddLine then adds two lines with flags 1 and 0, each on its own
' new listing and button. The test expects only the flagged number back.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A handler brought into the build: the assigned directory numbers (DirectoryNumberAssigned.LIST)
''' through the in-process dispatcher, which lists only the lines flagged as assigned.
''' </summary>
Public Class DirectoryNumberAssignedListTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' CreateTables acts once per fixture, so every table the seed and the list read is named
        ' in this one call.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "NumberPlanListing", "DirectoryLine", "SetButton", "SetMain", "DirectoryNumberAssigned")
    End Sub

    <Fact>
    Public Sub ListsOnlyTheLinesFlaggedAsAssigned()
        Dim site As Guid = Guid.NewGuid, setId As Guid = Guid.NewGuid
        ' {0} is the site and {1} the set, filled in by String.Format below.
        Dim sql As String = "INSERT INTO Site (GUID, Site) VALUES ('{0}', 'North');" &
                            "INSERT INTO SetMain (GUID, SiteGUID) VALUES ('{1}', '{0}');"
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, site, setId))
        AddLine(setId, "5550101", 1)
        ' This line has flag 0, so the list must leave it out.
        AddLine(setId, "5550102", 0)
        Dim ms As New ModelState("DirectoryNumberAssigned.LIST")

        WinServiceController.TransferControl(ms, True, False)

        Dim listed As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
        ' Comparing whole arrays requires 5550101 and nothing else.
        Assert.Equal({"5550101"}, listed.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Directory_Number"))).ToArray())
    End Sub

    ''' <summary>A directory line on a new button of the set, on a new listing with the given number.</summary>
    Private Sub AddLine(setId As Guid, number As String, assignedFlag As Integer)
        Dim listing As Guid = Guid.NewGuid, button As Guid = Guid.NewGuid, line As Guid = Guid.NewGuid
        ' Placeholders: {0} listing, {1} button, {2} line, {3} number, {4} set, {5} flag, {6} a
        ' new plan GUID. The flag is written unquoted as the DirectoryLineGUIDV2 value, so it must
        ' be an integer.
        Dim sql As String = "INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('{0}', '{6}', '{3}', 0);" &
                            "INSERT INTO SetButton (GUID, SetGUID) VALUES ('{1}', '{4}');" &
                            "INSERT INTO DirectoryLine (GUID, NumberPlanListingGUID, SetButtonGUID, DirectoryLineGUIDV2) VALUES ('{2}', '{0}', '{1}', {5})"
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, listing, button, line, number, setId, assignedFlag, Guid.NewGuid))
    End Sub

End Class
