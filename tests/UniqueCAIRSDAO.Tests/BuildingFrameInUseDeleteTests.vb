Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A building whose terminal has a frame with a connection path assigned (ConnectionMultiple.FrameGUID)
''' is not deleted, though no connectivity record uses the terminal.
''' </summary>
Public Class BuildingFrameInUseDeleteTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Building", "CrossConnect", "Terminal", "CrossTerminal", "TerminalFrame", "ConnectionMultiple")
    End Sub

    <Fact>
    Public Sub BuildingWithAFrameInUseIsKept()
        Dim building As Guid = Guid.NewGuid, terminal As Guid = Guid.NewGuid, frame As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Building (GUID, SiteGUID, Building_Name) VALUES ('" & building.ToString & "', NEWID(), 'B1');" &
            "INSERT INTO Terminal (GUID, BuildingGUID, Terminal_Name) VALUES ('" & terminal.ToString & "', '" & building.ToString & "', 'T1');" &
            "INSERT INTO TerminalFrame (GUID, TerminalGUID, Frame_Name) VALUES ('" & frame.ToString & "', '" & terminal.ToString & "', 'F1');" &
            "INSERT INTO ConnectionMultiple (GUID, ConnectionPathGUID, TerminalGUID, FrameGUID) VALUES (NEWID(), NEWID(), '" & terminal.ToString & "', '" & frame.ToString & "')")
        Dim ms As New ModelState("Building.DELETE")
        ms.HashTable("GUID") = building

        Dim ex = Assert.Throws(Of UniqueException)(Sub() WinServiceController.TransferControl(ms, True, False))

        Assert.Contains("connection paths are assigned", ex.Message)
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM Building")))
    End Sub
End Class
