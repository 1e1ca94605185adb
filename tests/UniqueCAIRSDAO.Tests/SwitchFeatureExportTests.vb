' Seeds one feature and one code that points to it, then runs the list key to get the export list.
' The first table of that list is fed to the all-in-one export key, and the test checks the
' SwitchFeature table of the returned data set. The two dispatches share nothing but that
' DataTable, which is moved from the first ModelState's DataSet into the second's DataTable entry,
' so the list call has to run first.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The feature export as the core data export runs it: the export list's rows handed to
''' SwitchFeatureExport.LIST.DoFeatureExportAllInOne give each listed code's parent feature.
''' </summary>
Public Class SwitchFeatureExportTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' The shared core manager, backed by the Windows memory group singleton, is set before any
        ' table is created or key dispatched.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The first twelve tables are the same in every constructor here that dispatches through
        ' WinServiceController; the other nine are the switch feature tables.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchFeature", "SwitchFeatureCode", "SwitchFeatureByType", "SwitchFeatureDependency", "SwitchFeatureSoftwareAssociation", "SwitchSoftwareLoad", "SwitchFeatureCodeCustomField", "SwitchFeatureCodeCustomFieldList", "SwitchFeatureSection")
    End Sub

    <Fact>
    Public Sub TheExportHoldsTheFeatureOfTheListedCode()
        Dim feature As Guid = Guid.NewGuid, code As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchFeature (GUID, Feature_Name) VALUES ('" & feature.ToString & "', 'Call Forward')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchFeatureCode (GUID, Feature_GUID, Switch_Type, Feature_Category, Hybrid_Digital) VALUES ('" & code.ToString & "', '" & feature.ToString & "', 1, 1, 0)")
        Dim list As New ModelState("SwitchFeatureExport.LIST")
        WinServiceController.TransferControl(list, True, False)

        Dim ms As New ModelState("SwitchFeatureExport.LIST.DoFeatureExportAllInOne")
        ' Only Tables(0) of the list result is passed on, so the export sees exactly the rows the
        ' LIST key returned, here the one seeded code.
        ms.HashTable("DataTable") = DirectCast(list.HashTable("DataSet"), DataSet).Tables(0)
        WinServiceController.TransferControl(ms, True, False)

        Dim features = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("SwitchFeature").Rows.Cast(Of DataRow)
        ' The arrays are compared element by element in order, so the test passes only with
        ' exactly one feature row carrying the seeded GUID; a duplicate row for the same feature
        ' would fail it.
        Assert.Equal({feature}, features.Select(Function(r) CType(r("GUID"), Guid)).ToArray)
    End Sub
End Class
