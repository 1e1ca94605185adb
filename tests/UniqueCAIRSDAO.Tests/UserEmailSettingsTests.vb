' Checks that all twelve email, notify and sound choices survive a round trip. The test writes
' each name in Names as "Checked" or "Unchecked" through the write key, reads them back through
' the read key with a fresh ModelState, and compares the values name by name. The constructor and
' Dispose clear the session's PrivilegeSessionKey.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The signed-in user's email, notification and sound settings, written and read back as the
''' notify settings screen does.
''' </summary>
Public Class UserEmailSettingsTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    ''' <summary>
    ''' Twelve names: Email, Notify and Sound, each for Order and Trouble, each for Me and WC. The
    ''' one list drives both the write and the comparison.
    ''' </summary>
    Private Shared ReadOnly Names As String() = {"EmailOrderMe", "EmailOrderWC", "EmailTroubleMe", "EmailTroubleWC", "NotifyOrderMe", "NotifyOrderWC", "NotifyTroubleMe", "NotifyTroubleWC", "SoundOrderMe", "SoundOrderWC", "SoundTroubleMe", "SoundTroubleWC"}

    Public Sub New(db As DaoTestDatabase)
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings")
    End Sub

    Private Shared Sub SignOut()
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
    End Sub

    <Fact>
    Public Sub NotifyAndSoundChoicesAreSavedWithTheEmailChoices()
        Dim write As New ModelState("UserSettings.INSERT.UserEmailSettingsWrite")
        For Each name As String In Names
            ' Only the Email names are Checked, so notify and sound values that came back as the
            ' email values would not match.
            write.HashTable.Add(name, If(name.StartsWith("Email"), "Checked", "Unchecked"))
        Next
        WinServiceController.TransferControl(write, True, False)

        Dim read As New ModelState("UserSettings.SELECT.UserEmailSettingsRead")
        ' The read ModelState carries no inputs, so the values it returns cannot come from the
        ' write's HashTable.
        WinServiceController.TransferControl(read, True, False)

        ' Assert.Equal compares the two sequences element by element in Names order.
        Assert.Equal(Names.Select(Function(n) If(n.StartsWith("Email"), "Checked", "Unchecked")), Names.Select(Function(n) CStr(read.HashTable(n))))
    End Sub
End Class
