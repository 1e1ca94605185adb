Imports CAIRS.Code

''' <summary>
''' LocalSettings reads the process's own command line (here the test runner's, which has no
''' client switch).
''' </summary>
<Collection("User settings")>
Public Class LocalSettingsTests

    <Fact>
    Public Sub WithoutSwitchesNoFlagIsSet()
        Assert.False(LocalSettings.UserNeedsHelp)
        Assert.False(LocalSettings.Debug)
        Assert.False(LocalSettings.SafeMode)
        Assert.False(LocalSettings.TurnOffSystemNotifications)
    End Sub

    <Fact>
    Public Sub WithoutCedcPathTheServicePathComesFromTheSettings()
        Assert.Equal("http://localhost:1492/LORVEBEX/Service.asmx", LocalSettings.LORVEBEXPath)
    End Sub

End Class
