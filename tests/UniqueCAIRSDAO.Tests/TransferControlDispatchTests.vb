Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The in-process server's dispatcher on the data layer: a list key reaches its action class and a
''' maintenance key the maintenance handler, on the test database, as the signed-in Windows user.
''' </summary>
Public Class TransferControlDispatchTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' The client's memory (its CoreSettingsManager keeps the session in this process).
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("AddressType", "User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings")
    End Sub

    <Fact>
    Public Sub ListKeyReachesItsActionClass()
        Dim id As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO AddressType (GUID, Address_Type) VALUES ('" & id.ToString & "', 'Mailing')")
        Dim ms As New ModelState("AddressType.LIST")

        WinServiceController.TransferControl(ms, True, False)

        Dim listed As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
        Assert.Equal("Mailing", listed.Select("GUID = '" & id.ToString & "'").Single()("Address_Type"))
    End Sub

    <Fact>
    Public Sub MaintenanceKeyReachesTheMaintenanceHandler()
        Dim ms As New ModelState("Maintenance.GetAllSystemSettings")

        WinServiceController.TransferControl(ms, True, False)

        Assert.IsType(Of DataSet)(ms.HashTable("DataSet"))
        Assert.Equal(1, ms.HashTable("ServerRevision"))
    End Sub

End Class
