Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A root that had no handler, through the in-process dispatcher: the number plan utility's list
''' key reaches the handler written under its root and lists the number plans by name.
''' </summary>
Public Class RootHandlerTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanBySiteAndSwitch")
    End Sub

    ''' <summary>The process signs in afresh on this class's database (the session of another class's database is dropped with it).</summary>
    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    <Fact>
    Public Sub NumberPlanUtilityListsTheNumberPlansByName()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO NumberPlanMain (GUID, Number_Plan_Name) VALUES (NEWID(), 'West'), (NEWID(), 'East')")
        Dim ms As New ModelState("NumberPlanUtility.LIST")

        WinServiceController.TransferControl(ms, True, False)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow)
        Assert.Equal({"East", "West"}, rows.Select(Function(r) CStr(r("Number_Plan_Name"))).ToArray)
    End Sub

End Class
