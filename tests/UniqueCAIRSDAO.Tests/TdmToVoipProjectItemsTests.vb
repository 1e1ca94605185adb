' Checks that the key removing project items whose TDM set no longer exists also removes their
' error rows. The constructor creates the item and error tables together with the tables
' DaoTestDatabase.WithSources names for PrimaryNumberOnSet. The test seeds one item pointing at a
' random set plus one error for it, runs the key with the project GUID, and counts both tables.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The TDM to VoIP project's items: removing the items whose TDM set is gone takes their error
''' rows with them, as removing items by list does.
''' </summary>
Public Class TdmToVoipProjectItemsTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The fixed list is joined with the PrimaryNumberOnSet sources, and Distinct drops any
        ' name found in both before CreateTables receives the array.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "TDMToVoipProjectItems", "TDMToVoipProjectErrors"}.Concat(DaoTestDatabase.WithSources("PrimaryNumberOnSet")).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub AnItemWhoseSetIsGoneIsRemovedWithItsErrors()
        Dim project As Guid = Guid.NewGuid, item As Guid = Guid.NewGuid
        ' SetMainGUID is NEWID(), so no set exists for the item and it counts as gone.
        Sql("INSERT INTO TDMToVoipProjectItems (GUID, ProjectGUID, SetMainGUID, Selected, VoIP_Number, Conversion_Status) VALUES ('" & item.ToString & "', '" & project.ToString & "', NEWID(), 0, '5552000', 2)")
        Sql("INSERT INTO TDMToVoipProjectErrors (GUID, ProjectItemGuid, Error_Message, Warning_Only) VALUES (NEWID(), '" & item.ToString & "', 'failed', 0)")

        ' The project GUID goes in under "GUID"; no item GUIDs are sent, so the key must find the
        ' item by itself.
        Dim ms As New ModelState("TdmToVoipProjectItems.DELETE.FindAndRemoveNonExistentTdmNumbers")
        ms.HashTable("GUID") = project
        WinServiceController.TransferControl(ms, True, False)

        ' Both counts must be zero: the item is removed, and so is its error row.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM TDMToVoipProjectItems")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM TDMToVoipProjectErrors")))
    End Sub

    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
