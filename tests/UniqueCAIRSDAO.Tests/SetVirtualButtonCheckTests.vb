' Seeds one set type that, for switch type 1, has a single virtual button numbered 3 of button
' type 0. Check sends the set screen's button comparison for a given button number with that set
' type, switch type and button type. It hands back the ModelState so the test can read "ErrorMsg":
' nothing for button 3, a message for button 4, which the set type lacks.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The set screen's check that a set's buttons fit its set type (SetMain.LIST.CompareAssignedButtonsToVirtualButtons)
''' reads the SetTypeVirtualButtonList view by its columns: the set type (GUID), the switch type, the
''' virtual button number and the button type.
''' </summary>
Public Class SetVirtualButtonCheckTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The same GUID is used by the seeding in the constructor and by every Check request, so both
    ''' refer to one set type.
    ''' </summary>
    Private Const SetTypeGuid As String = "5e700000-0000-4000-8000-000000000001"

    Public Sub New(db As DaoTestDatabase)
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SetType", "SetTypeButton", "SetTypeBySwitchType", "SetTypeVirtualButton", "SetTypeVirtualButtonList")
        ' The constructor runs before each test while the fixture's database is shared, so seeding
        ' happens only while SetType is still empty; a second run would reinsert the fixed GUIDs.
        If CInt(DaoTestDatabase.Execute(db.ConnectionString, "SELECT COUNT(*) FROM SetType")) = 0 Then
            ' The rows link by fixed GUIDs: …002 ties the set type to switch type 1, …003 is
            ' physical button 1, and …004 joins both with Group_Number 0 and Virtual_Button_Number
            ' 3.
            DaoTestDatabase.Execute(db.ConnectionString,
                "INSERT INTO SetType (GUID, Set_Type_Name, Total_Standard_Groups, Total_Soft_Groups, Total_Feature_Groups, Total_Expansion_Groups, Hidden, Set_Category) VALUES ('" & SetTypeGuid & "', 'Desk', 0, 0, 0, 0, 0, 1); " &
                "INSERT INTO SetTypeBySwitchType (GUID, SetTypeGUID, SwitchType) VALUES ('5e700000-0000-4000-8000-000000000002', '" & SetTypeGuid & "', 1); " &
                "INSERT INTO SetTypeButton (GUID, Button_Type, Physical_Button_Number, LeftPosition, TopPosition, Width, Height, SetTypeGUID) VALUES ('5e700000-0000-4000-8000-000000000003', 0, 1, 0, 0, 10, 10, '" & SetTypeGuid & "'); " &
                "INSERT INTO SetTypeVirtualButton (GUID, Button_Type, Group_Number, SetTypeButtonGUID, SetTypeBySwitchTypeGUID, Virtual_Button_Number) VALUES ('5e700000-0000-4000-8000-000000000004', 0, 0, '5e700000-0000-4000-8000-000000000003', '5e700000-0000-4000-8000-000000000002', 3)")
        End If
    End Sub

    ''' <summary>
    ''' Only the button number varies: set type, switch type 1 and button type 0 match the seeded
    ''' row. A missing button must come back as ErrorMsg, since an exception fails the assertion
    ''' here.
    ''' </summary>
    Private Shared Function Check(buttonNumber As Integer) As ModelState
        Dim ms As New ModelState("SetMain.LIST.CompareAssignedButtonsToVirtualButtons")
        ms.HashTable("SetTypeGuid") = New Guid(SetTypeGuid)
        ms.HashTable("SwitchType") = 1
        ms.HashTable("ButtonNumber") = buttonNumber
        ms.HashTable("ButtonType") = 0
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return ms
    End Function

    <Fact>
    Public Sub AButtonTheSetTypeHasPassesAndOneItLacksIsReported()
        ' Button 3 matches the seeded virtual button, so ErrorMsg stays unset; button 4 has no
        ' virtual button, so a message is returned.
        Assert.Null(Check(3).HashTable("ErrorMsg"))
        Assert.NotNull(Check(4).HashTable("ErrorMsg"))
    End Sub
End Class
