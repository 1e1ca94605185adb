' Covers three lookups with their own seed data: the features and values request for a set
' template, the highest virtual button of a set type, and a code field list filtered by switch.
' The first and third go through TransferControl with HashTable parameters and read the returned
' DataSet. The second calls the shared DAO method SetTypeVirtualButton.DoGetVirtualButtonMax
' directly.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Feature lookups for sets and switches: the features and values of a set template, the highest
''' virtual button column of a set type, and the code field list of a related table for one switch.
''' </summary>
Public Class SetFeatureLookupTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The class fixture, kept only for its connection string.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Assigned again for each test instance, as xUnit builds one per test.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "FeatureKeyMapFeatIndex", "FeaturePackageFeatures", "SetTypeVirtualButton", "CiscoLocation", "CiscoDeviceInformationGroup")
    End Sub

    <Fact>
    Public Sub FeaturesAndValuesOfATemplateWithKeyMapAndPackageComeBackAsTwoTables()
        ' The key map and package GUIDs are sent as parameters later; placeholders {3} to {5} are
        ' fresh GUIDs for the row keys and the FeatureCodeGuid.
        Dim switchId As Guid = Guid.NewGuid, fkmId As Guid = Guid.NewGuid, packageId As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO Switch (GUID, Switch_Name, Switch_Type, Switch_Version) VALUES ('{0}', 'Template switch', 1, 2); " &
            "INSERT INTO FeatureKeyMapFeatIndex (GUID, FkmGUID, Button_Number) VALUES ('{3}', '{1}', 1); " &
            "INSERT INTO FeaturePackageFeatures (GUID, FeaturePkgGuid, FeatureCodeGuid) VALUES ('{4}', '{2}', '{5}')",
            switchId, fkmId, packageId, Guid.NewGuid, Guid.NewGuid, Guid.NewGuid))
        ' Three parameters select the switch, the key map and the feature package.
        Dim ms As New ModelState("SetTemplate.SELECT.GETFEATURESANDVALUES")
        ms.HashTable("SwitchGUID") = switchId
        ms.HashTable("FkmGUID") = fkmId
        ms.HashTable("FeaturePackageGUID") = packageId

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
        ' One row was seeded for the key map and one for the package, and each returned table
        ' holds exactly one row.
        Assert.Equal(2, ds.Tables.Count)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Assert.Equal(1, ds.Tables(1).Rows.Count)
    End Sub

    <Fact>
    Public Sub HighestButtonColumnOfASetTypeWithoutVirtualButtonsIsZero()
        ' A fresh GUID matches no SetTypeVirtualButton rows, so the result is a Short 0 rather
        ' than an empty value.
        Assert.Equal(0S, Unique.CAIRS.DAO.SetTypeVirtualButton.DoGetVirtualButtonMax(Guid.NewGuid))
    End Sub

    <Fact>
    Public Sub CodeFieldListOfARelatedTableKeepsOnlyTheSwitchsRows()
        ' Switch A owns one location and switch B owns two; each of the three group rows points at
        ' one location, so only one group belongs to switch A.
        Dim switchA As Guid = Guid.NewGuid, switchB As Guid = Guid.NewGuid
        Dim locationA As Guid = Guid.NewGuid, locationB1 As Guid = Guid.NewGuid, locationB2 As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO CiscoLocation (GUID, SwitchGUID, Location) VALUES ('{0}', '{3}', 'Hub A'), ('{1}', '{4}', 'Hub B1'), ('{2}', '{4}', 'Hub B2'); " &
            "INSERT INTO CiscoDeviceInformationGroup (GUID, LocationGuid) VALUES ('{5}', '{1}'), ('{6}', '{0}'), ('{7}', '{2}')",
            locationA, locationB1, locationB2, switchA, switchB, Guid.NewGuid, Guid.NewGuid, Guid.NewGuid))
        Dim ms As New ModelState("SwitchFeatureCode.LIST.GetDbListForCodeField")
        ' The table and field are passed by name; the field is the group's link to CiscoLocation.
        ms.HashTable("Table_Name") = "CiscoDeviceInformationGroup"
        ms.HashTable("Field_Name") = "LocationGuid"
        ms.HashTable("SwitchGUID") = switchA

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim rows = CType(ms.HashTable("DataSet"), DataSet).Tables(0).Rows
        ' The rows carry the location's name, and only switch A's location remains after
        ' filtering.
        Assert.Equal({"Hub A"}, rows.Cast(Of DataRow).Select(Function(r) r.Item("Location").ToString).ToArray)
    End Sub

End Class
