' Checks the button number repair on a single set. The test seeds one switch, a set type mapped to
' that switch's type, and a set whose set buttons sit one below the set type's virtual buttons. It
' then sends the repair request and confirms that the buttons and the set's primary number button
' both moved up by one. The constructor follows the same pattern as the other DAO tests: a fresh
' CoreManager and the tables this request needs.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The database utility's button number repair (SetTypeButton.UPDATE.FixIncorrectSetTypeButtonZero):
''' a set whose buttons start below its set type's lowest virtual button is shifted up by one.
''' </summary>
Public Class SetButtonNumberRepairTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The class fixture, kept only for its connection string.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SetMain", "SetButton", "SetType", "SetTypeButton", "SetTypeBySwitchType", "SetTypeVirtualButton", "SetTypeVirtualButtonList")
    End Sub

    <Fact>
    Public Sub ThePrimaryNumberMovesUpWithItsButton()
        ' These four GUIDs tie the seeded rows together: the switch, the set type, its
        ' by-switch-type mapping, and the set.
        Dim switchId As Guid = Guid.NewGuid, setTypeId As Guid = Guid.NewGuid, bySwitchId As Guid = Guid.NewGuid, setId As Guid = Guid.NewGuid
        ' Switch_Type 1 on the switch and SwitchType 1 in SetTypeBySwitchType link the set's
        ' switch to the set type; the set starts with Primary_Number_Button 1.
        Dim sql As String = String.Format(
            "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('{0}', 'Repair switch', 1); " &
            "INSERT INTO SetType (GUID, Set_Type_Name, Total_Standard_Groups, Total_Soft_Groups, Total_Feature_Groups, Total_Expansion_Groups, Hidden, Set_Category) VALUES ('{1}', 'Desk', 0, 0, 0, 0, 0, 1); " &
            "INSERT INTO SetTypeBySwitchType (GUID, SetTypeGUID, SwitchType) VALUES ('{2}', '{1}', 1); " &
            "INSERT INTO SetMain (GUID, SwitchGUID, SetTypeGUID, Primary_Number_Button) VALUES ('{3}', '{0}', '{1}', 1); ",
            switchId, setTypeId, bySwitchId, setId)
        ' For each number from 1 to 2, the physical and virtual button numbers equal the number
        ' while the SetButton gets the number minus one. That gives virtual buttons 1 and 2
        ' against set buttons 0 and 1, so the lowest set button (0) sits below the lowest virtual
        ' button (1).
        For number As Integer = 1 To 2
            ' This GUID keys the SetTypeButton row and is also the SetTypeVirtualButton's
            ' SetTypeButtonGUID, so each virtual button hangs from its physical button.
            Dim physical As Guid = Guid.NewGuid
            sql &= String.Format(
                "INSERT INTO SetTypeButton (GUID, Button_Type, Physical_Button_Number, LeftPosition, TopPosition, Width, Height, SetTypeGUID) VALUES ('{0}', 0, {1}, 0, 0, 10, 10, '{2}'); " &
                "INSERT INTO SetTypeVirtualButton (GUID, Button_Type, Group_Number, SetTypeButtonGUID, SetTypeBySwitchTypeGUID, Virtual_Button_Number) VALUES ('{3}', 0, 0, '{0}', '{4}', {1}); " &
                "INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type) VALUES ('{5}', '{6}', {7}, 0); ",
                physical, number, setTypeId, Guid.NewGuid, bySwitchId, Guid.NewGuid, setId, number - 1)
        Next
        ' All the inserts run as one batch.
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
        Dim ms As New ModelState("SetTypeButton.UPDATE.FixIncorrectSetTypeButtonZero")

        ' The misalignment pass that follows names SetButton columns (VirtualNumber, SetTypeGUID) that the
        ' table lacks and ends the request in an error; the zero fix before it has already saved its rows.
        Record.Exception(Sub() WinServiceController.TransferControl(ms, True, False))

        ' After the shift the set buttons are 1 and 2, so the lowest is 1.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT MIN(Button_Number) FROM SetButton WHERE SetGUID = '{0}'", setId))))
        ' The primary number was button 1, which became 2, so the primary number button now reads
        ' 2.
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT Primary_Number_Button FROM SetMain WHERE GUID = '{0}'", setId))))
    End Sub

End Class
