' Runs the bulk conversion once against a target switch whose only connection cannot be reached,
' then checks every table the run touches. The test seeds the switch, its connection, an
' association set and one selected project item carrying an old error and an old warning. It fills
' the ModelState with the item DTO list and the project, switch and association-set GUIDs, and
' runs the key. The Sql helper then queries the item, error, log session and log item tables, each
' expected to hold a single relevant value.
Imports Unique.Utilities
Imports WindowsServiceController
Imports ItemDTO = Unique.DTO.View.TdmToVoipProjectItemsAllData.DTOBasic

''' <summary>
''' The bulk TDM to VoIP conversion (TdmToVoipConversionBulk.UPDATE.DoBulkConversion) as the project
''' screen sends it: each ticked item is converted up to the VoIP switch, which can't be reached, so
''' the item ends deselected with an error, in the project's errors and in a new log session.
''' </summary>
Public Class TdmToVoipConversionBulkTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SwitchConnection", "TDMToVoipAssociationMain", "TDMToVoipAssociationItems", "TDMToVoipProjectItems", "TDMToVoipProjectErrors", "TDMToVoipProjectLogSession", "TDMToVoipProjectLogItems", "CiscoPhone", "CiscoButton", "CiscoDirectory",
                        "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "CallPickupGroupMember", "BilledAssignmentSetMainAssoc", "AutomaticCallDistributionMember", "IntercomGroupMember", "ConfiguredSetDevice", "ConfiguredSetButton")
    End Sub

    <Fact>
    Public Sub AnItemStopsAtTheUnreachableSwitchWithItsErrorLoggedAndOldErrorsCleared()
        Dim cucm As Guid = Guid.NewGuid, project As Guid = Guid.NewGuid, item As Guid = Guid.NewGuid, assocSet As Guid = Guid.NewGuid
        ' The switch row and its one connection row give the conversion a host to try, and that
        ' host cannot be reached.
        Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & cucm.ToString & "', 'CUCM', 9)")
        Sql("INSERT INTO SwitchConnection (GUID, SwitchGUID, Connection_Type, Connection_Priority, Client_IP_or_Host_Name) VALUES (NEWID(), '" & cucm.ToString & "', 4, 1, 'cucm.example')")
        ' The association set points at the same switch and is sent both as the set for new items
        ' and as the set for existing ones.
        Sql("INSERT INTO TDMToVoipAssociationMain (GUID, Association_Set, To_SwitchGuid) VALUES ('" & assocSet.ToString & "', 'To CUCM', '" & cucm.ToString & "')")
        ' The item starts selected, with status 0 and the VoIP number that the DTO carries as
        ' NewNumber. Its SetMainGUID is a fresh NEWID(), which no SetMain row matches.
        Sql("INSERT INTO TDMToVoipProjectItems (GUID, ProjectGUID, SetMainGUID, Selected, VoIP_Number, Conversion_Status) VALUES ('" & item.ToString & "', '" & project.ToString & "', NEWID(), 1, '5552000', 0)")
        ' One error (Warning_Only 0) and one warning (Warning_Only 1) on the item. The asserts
        ' expect the error to be replaced and the warning to be kept.
        Sql("INSERT INTO TDMToVoipProjectErrors (GUID, ProjectItemGuid, Error_Message, Warning_Only) VALUES (NEWID(), '" & item.ToString & "', 'old error', 0), (NEWID(), '" & item.ToString & "', 'old warning', 1)")

        Dim ms As New ModelState("TdmToVoipConversionBulk.UPDATE.DoBulkConversion")
        ' The DTO's OldNumber and NewNumber are the values the log item row is looked up by in the
        ' last assertion.
        ms.HashTable("DTOList") = New List(Of ItemDTO) From {New ItemDTO With {.GUID = item, .ProjectGUID = project, .Selected = True, .OldNumber = "5551000", .NewNumber = "5552000"}}
        ms.HashTable("ProjectGUID") = project
        ms.HashTable("ToSwitchGUID") = cucm
        ' The source switch GUID matches no Switch row, and no assertion depends on it.
        ms.HashTable("FromSwitchGUID") = Guid.NewGuid
        ms.HashTable("AssociationSetGuidForNew") = assocSet
        ms.HashTable("AssociationSetGuidForExisting") = assocSet
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' A single-value query is enough because the table holds one item. After the run it must
        ' be deselected, with its status moved from 0 to 2.
        Assert.False(CBool(Sql("SELECT Selected FROM TDMToVoipProjectItems")))
        Assert.Equal(2, CInt(Sql("SELECT Conversion_Status FROM TDMToVoipProjectItems")))
        ' The non-warning error row now holds the unreachable-switch message instead of "old
        ' error".
        Assert.Equal("The switch's AXL service (cucm.example) can't be reached.", Sql("SELECT Error_Message FROM TDMToVoipProjectErrors WHERE Warning_Only = 0"))
        Assert.Equal("old warning", Sql("SELECT Error_Message FROM TDMToVoipProjectErrors WHERE Warning_Only = 1"))
        ' One log session for the project, counting the one item sent.
        Assert.Equal(1, CInt(Sql("SELECT Affected_Items_Count FROM TDMToVoipProjectLogSession WHERE ProjectGUID = '" & project.ToString & "'")))
        Assert.Equal("Error_Preventing_Conversion", Sql("SELECT Conversion_Status FROM TDMToVoipProjectLogItems WHERE Old_Number = '5551000' AND New_Number = '5552000'"))
    End Sub

    ''' <summary>
    ''' Runs the text on the fixture's connection and returns what DaoTestDatabase.Execute returns,
    ''' which the asserts treat as one value.
    ''' </summary>
    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
