' Seeds one chain of rows for a single set: a set, its button, a directory line on that button,
' and an ACD member pointing at the line only through DirLineGUID. It then runs
' SetManagement.SELECT for the set and checks that the returned DataSet's
' AutomaticCallDistributionMember table holds exactly that member. The constructor installs the
' core manager and creates the tables the request reads before the test runs.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A set opened on its window (SetManagement.SELECT) loads whole: the ACD members of its directory
''' lines are read by the member table's DirLineGUID.
''' </summary>
Public Class SetManagementSelectTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The table list is joined with what DaoTestDatabase.WithSources returns for
        ' SetButtonFeaturesDetailed. Distinct then drops names both lists carry so none is asked
        ' for twice.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "SetType", "SetButtonBFTN", "CallPickUpGroupMember", "IntercomGroupMember",
                         "AutomaticCallDistributionMember", "Assignment"}.Concat(DaoTestDatabase.WithSources("SetButtonFeaturesDetailed")).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub SelectLoadsTheAcdMembersOfTheSetsLines()
        ' The fixed GUIDs chain the rows: a2 is a button on this set, a3 is a line on a2 and a4 is
        ' the ACD member on a3.
        Dim setId As New Guid("5eed0000-0000-4000-8000-0000000000a1")
        Sql("INSERT INTO SetMain (GUID, SiteGUID, Set_Device_Identifier) VALUES ('" & setId.ToString & "', NEWID(), 'SET-A1')")
        Sql("INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type) VALUES ('5eed0000-0000-4000-8000-0000000000a2', '" & setId.ToString & "', 1, 1)")
        Sql("INSERT INTO DirectoryLine (GUID, SetButtonGUID, DirLinePropsGUID, Publishing, NumberPlanListingGUID) VALUES ('5eed0000-0000-4000-8000-0000000000a3', '5eed0000-0000-4000-8000-0000000000a2', NEWID(), 0, NEWID())")
        ' AcdGroupGUID is a random GUID with no group row, so the member can only be found through
        ' its DirLineGUID.
        Sql("INSERT INTO AutomaticCallDistributionMember (GUID, DirLineGUID, AcdGroupGUID, Is_Primary) VALUES ('5eed0000-0000-4000-8000-0000000000a4', '5eed0000-0000-4000-8000-0000000000a3', NEWID(), 0)")
        Dim ms As New ModelState("SetManagement.SELECT")
        ms.HashTable("GUID") = setId

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim members = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("AutomaticCallDistributionMember").Rows
        ' Assert.Single fails on none and on more than one member, so the set's load must bring
        ' exactly the seeded row.
        Assert.Equal(New Guid("5eed0000-0000-4000-8000-0000000000a4"), CType(Assert.Single(members.Cast(Of DataRow)())("GUID"), Guid))
    End Sub

    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
