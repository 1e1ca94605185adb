Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The server side of a passthrough device's SSH console, which the console screen polls for the
''' device's output once a second.
''' </summary>
Public Class PassthroughDeviceConsoleTests
    Implements IClassFixture(Of DaoTestDatabase)

    Public Sub New(db As DaoTestDatabase)
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings")
    End Sub

    <Fact>
    Public Sub APollBeforeAnyConnectionReturnsNoOutput()
        Dim ms As New ModelState("PassthroughDevice.SELECT.SSHConnection_GetBuffer")
        ms.HashTable("buffer") = String.Empty

        WinServiceController.TransferControl(ms, True, False)

        Assert.Equal(String.Empty, ms.HashTable("buffer"))
    End Sub

End Class
