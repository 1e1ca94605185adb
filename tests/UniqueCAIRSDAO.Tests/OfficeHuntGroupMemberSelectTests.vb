' Checks that selecting an office hunt group member by GUID returns only that row, even when
' another member of the same group exists. Two members are seeded under one group and the second
' is requested through TransferControl. The GUIDs of the returned OfficeHuntGroupMember table are
' then compared with the one asked for.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' One member of an office hunt group opens by its own GUID (OfficeHuntGroupMember.SELECT), not by
''' its group's.
''' </summary>
Public Class OfficeHuntGroupMemberSelectTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "OfficeHuntGroup", "OfficeHuntGroupMember"}.Union(DaoTestDatabase.WithSources("PrimaryDirectoryLineNumber")).ToArray)
    End Sub

    <Fact>
    Public Sub SelectingAMemberReturnsThatMemberOnly()
        Dim group As Guid = Guid.NewGuid, first As Guid = Guid.NewGuid, second As Guid = Guid.NewGuid
        ' Both members share the group GUID and differ only in Position (1 and 2), so a result
        ' holding both rows would show a lookup by group instead of by member GUID.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO OfficeHuntGroupMember (GUID, OfficeHuntGroupGUID, Number, Forward_Number, Position) VALUES ('" & first.ToString & "', '" & group.ToString & "', NEWID(), NEWID(), 1), ('" & second.ToString & "', '" & group.ToString & "', NEWID(), NEWID(), 2)")

        Dim ms As New ModelState("OfficeHuntGroupMember.SELECT")
        ms.HashTable("GUID") = second
        ms.HashTable("RecordLocking_DontLockRecord") = True
        WinServiceController.TransferControl(ms, True, False)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("OfficeHuntGroupMember").Rows.Cast(Of DataRow)
        ' Comparing whole arrays requires exactly one returned row, and that row must be the
        ' second member.
        Assert.Equal({second}, rows.Select(Function(r) CType(r("GUID"), Guid)).ToArray)
    End Sub
End Class
