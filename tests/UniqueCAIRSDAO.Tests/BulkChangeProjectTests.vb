Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A bulk change project run through its key: the source rows find their records by the find
''' fields and set the mapped fields, a GUID field through its lookup; a row that finds nothing fails.
''' </summary>
Public Class BulkChangeProjectTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Building", "BuildingType", "BulkChangeProject", "Terminal")
    End Sub

    <Fact>
    Public Sub BuildingsTakeTheirCityAndSiteByName()
        Dim siteB As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Site (GUID, Site) VALUES (NEWID(), 'Site A'), ('" & siteB.ToString & "', 'Site B')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Building (GUID, Building_Name, City, SiteGUID) VALUES (NEWID(), 'Bldg 100', 'Town', (SELECT GUID FROM Site WHERE Site = 'Site A'))")

        Dim source As New DataTable
        source.Columns.Add("Name") : source.Columns.Add("Town") : source.Columns.Add("SiteName")
        source.Rows.Add("bldg 100", "Paris", "Site B")
        source.Rows.Add("Bldg 999", "Rome", "Site B")
        Dim props As New Unique.Framework.BulkChange.Model.BulkChangeProperties
        props.Association.FindFields("Building_Name") = "Name"
        props.Association.ExternalFields("City") = "Town"
        props.Association.ExternalFields("Site") = "SiteName"
        Dim project As New DataTable
        project.Columns.Add("Target", GetType(Byte)) : project.Columns.Add("Operation", GetType(Byte)) : project.Columns.Add("Properties")
        project.Rows.Add(CByte(Unique.Framework.BulkChange.Definition.BulkChangeTargetType.Building), CByte(Unique.Framework.BulkChange.Definition.OperationType.Modify), Newtonsoft.Json.JsonConvert.SerializeObject(props))
        Dim ds As New DataSet : ds.Tables.Add(project)
        Dim ms As New ModelState("BulkChangeProject.UPDATE.ExecuteBulkChange")
        ms.HashTable("DataTable") = source
        ms.HashTable("DataSet") = ds

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim report = DirectCast(ms.HashTable("ReturnValue"), Unique.Framework.BulkChange.Model.BulkChangeReport)
        Assert.True(report.Records(0).Status = Unique.Framework.BulkChange.Model.RecordStatus.StatusType.PASS, report.ToString())
        Assert.Equal(Unique.Framework.BulkChange.Model.RecordStatus.StatusType.FAIL, report.Records(1).Status)
        Assert.Equal("Paris", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT City FROM Building WHERE Building_Name = 'Bldg 100'"))
        Assert.Equal(siteB, DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT SiteGUID FROM Building WHERE Building_Name = 'Bldg 100'"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFoundTerminalOnly()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Terminal (GUID, Terminal_Name, BuildingGUID) VALUES (NEWID(), 'T-1', NEWID()), (NEWID(), 'T-2', NEWID())")
        Dim source As New DataTable
        source.Columns.Add("Name")
        source.Rows.Add("T-1")
        Dim props As New Unique.Framework.BulkChange.Model.BulkChangeProperties
        props.Association.FindFields("Terminal_Name") = "Name"
        Dim project As New DataTable
        project.Columns.Add("Target", GetType(Byte)) : project.Columns.Add("Operation", GetType(Byte)) : project.Columns.Add("Properties")
        project.Rows.Add(CByte(Unique.Framework.BulkChange.Definition.BulkChangeTargetType.Terminal), CByte(Unique.Framework.BulkChange.Definition.OperationType.Delete), Newtonsoft.Json.JsonConvert.SerializeObject(props))
        Dim ds As New DataSet : ds.Tables.Add(project)
        Dim ms As New ModelState("BulkChangeProject.UPDATE.ExecuteBulkChange")
        ms.HashTable("DataTable") = source
        ms.HashTable("DataSet") = ds

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.Equal("T-2", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Terminal_Name FROM Terminal"))
    End Sub

End Class
