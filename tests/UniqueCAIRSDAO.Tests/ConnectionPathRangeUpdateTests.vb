' Checks that a range update copies a template row's fields onto each path of a group while every
' path keeps its own GUID and number. The test seeds a group with paths 1 and 2 and reads the
' range with ConnectionPath.SELECT.Range. It then adds a ConnectionPath table holding one template
' row to that same DataSet and sends it back as ConnectionPath.UPDATE. The result is checked by
' reading the stored rows directly.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The path range dialog's Modify (ConnectionPath.UPDATE with the group's range and a template row):
''' the template's fields reach every path of the range, and each path keeps its own GUID and number.
''' </summary>
Public Class ConnectionPathRangeUpdateTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Each view's source tables are expanded ahead of the view. Distinct removes names listed
        ' both by hand and as sources, since CreateTables acts only once per fixture.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "ConnectionGroup", "ConnectionPath"}.Concat({"ConnectionGroupPathRange", "ConnectionGroupSiteView"}.SelectMany(AddressOf DaoTestDatabase.WithSources)).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub TheTemplatesOwnGuidAndNumberStayOffThePaths()
        ' A new group GUID keeps this test's paths apart from other rows in the shared database.
        Dim group As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO ConnectionGroup (GUID) VALUES ('" & group.ToString & "');" &
            "INSERT INTO ConnectionPath (GUID, ConnectionGroupGUID, Path_Number, Path_Information, Working, Reserved, Protected, Loaded) VALUES " &
            "(NEWID(), '" & group.ToString & "', 1, 'a', 1, 0, 0, 0), (NEWID(), '" & group.ToString & "', 2, 'a', 1, 0, 0, 0)")
        Dim range As New ModelState("ConnectionPath.SELECT.Range")
        range.HashTable("GUID") = group
        WinServiceController.TransferControl(range, True, False)
        Dim ds = DirectCast(range.HashTable("DataSet"), DataSet)
        ' Tables.Add with a name succeeds only if the range result has no table of that name, so
        ' the template sits beside the range rows.
        Dim template As DataTable = ds.Tables.Add("ConnectionPath")
        template.Columns.Add("GUID", GetType(Guid))
        template.Columns.Add("Path_Number", GetType(Integer))
        template.Columns.Add("Path_Information", GetType(String))
        ' The template's GUID and number 7 match neither path; only its Path_Information 'x'
        ' should reach them.
        template.Rows.Add(Guid.NewGuid, 7, "x")
        Dim save As New ModelState("ConnectionPath.UPDATE")
        save.HashTable("DataSet") = ds

        WinServiceController.TransferControl(save, True, False)

        Assert.Null(save.Exception)
        ' Counting distinct numbers among rows with 'x' and number 1 or 2 gives 2 only when both
        ' paths took the text and kept their numbers. Had 7 been copied, neither row would count.
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(DISTINCT Path_Number) FROM ConnectionPath WHERE Path_Information = 'x' AND Path_Number IN (1, 2)")))
    End Sub
End Class
