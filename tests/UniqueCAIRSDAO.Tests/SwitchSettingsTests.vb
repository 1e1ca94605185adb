' Seeds SwitchSettingDefinition rows with AddDefinition and switches with raw SQL. It then drives
' Switch.SELECT, SwitchGlobalSetting.LIST, SwitchCommonSetting.LIST and the two-step
' SwitchSettingDefinition insert through WinServiceController. Results are read both from the
' returned DataSet and from the database, so the tests check what the keys write as well as what
' they list. Descriptions take the form Default:value!, and the tests expect the text between the
' colon and the exclamation mark as Initial_Value; for example, Default:9! gives 9.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The switch screen's settings through the in-process dispatcher: Switch.SELECT gives the switch
''' the global settings whose definitions fit its type (their values from the definitions'
''' descriptions), listed with only the value editable; the common settings list makes a row for
''' each common definition; a new definition gives the switches of its type their setting.
''' </summary>
Public Class SwitchSettingsTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Besides the twelve shared tables, this creates the switch, site association, setting
        ' definition, global and common setting tables, their detailed counterparts, and the three
        ' further tables listed with them.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchSoftwareLoad", "ResourceManagerMain", "TDMToVoipAssociationMain", "Switch", "SwitchSiteAssociation", "SwitchSettingDefinition", "SwitchGlobalSetting", "SwitchCommonSetting", "SwitchGlobalSettingsDetailed", "SwitchCommonSettingsDetailed")
    End Sub

    <Fact>
    Public Sub SelectReturnsTheSwitchWithTheGlobalSettingsOfItsType()
        Dim switchId As Guid = Guid.NewGuid
        Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchId.ToString & "', 'Main Switch', 1)")
        ' The switch type goes in as SQL text: NULL, 1 to match the switch and 2 as a decoy. The
        ' test expects the NULL and type 1 definitions to give the type 1 switch its settings, and
        ' the type 2 definition not to.
        AddDefinition(1, "Outside Line Digit", "NULL", "Default:9!")
        AddDefinition(1, "Extension Length", "1", "Default:4!")
        AddDefinition(1, "Other Type Only", "2", "Default:x!")

        Dim ms As New ModelState("Switch.SELECT")
        ms.HashTable("GUID") = switchId
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.Equal("Main Switch", DirectCast(ms.HashTable("DataSet"), DataSet).Tables("Switch").Rows(0)("Switch_Name"))
        ' The global settings are listed in a second ModelState of their own, with the same switch
        ' GUID, after Switch.SELECT has run.
        Dim settings As New ModelState("SwitchGlobalSetting.LIST")
        settings.HashTable("GUID") = switchId
        WinServiceController.TransferControl(settings, True, False)
        Assert.Null(settings.Exception)
        Dim values = DirectCast(settings.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Setting_Name")), Function(r) CStr(r("Initial_Value")))
        ' Exactly two entries means the type 2 definition gave no setting; ToDictionary would also
        ' throw on a duplicate Setting_Name.
        Assert.Equal(2, values.Count)
        Assert.Equal("9", values("Outside Line Digit"))
        Assert.Equal("4", values("Extension Length"))
        Dim columns As DataColumnCollection = DirectCast(settings.HashTable("DataSet"), DataSet).Tables(0).Columns
        ' In the listed table only Initial_Value may be edited, while Setting_Name is read-only.
        Assert.False(columns("Initial_Value").ReadOnly)
        Assert.True(columns("Setting_Name").ReadOnly)
    End Sub

    <Fact>
    Public Sub TheCommonListAddsARowForEachCommonDefinition()
        ' This definition uses Setting_Type 2 with no switch type, whereas the definitions in the
        ' global test use Setting_Type 1.
        Dim definition As Guid = AddDefinition(2, "Prompt Timeout", "NULL", "Default:30!")

        Dim ms As New ModelState("SwitchCommonSetting.LIST")
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Rows.Find needs a primary key on the listed table, so the test expects that key to be
        ' the definition's GUID.
        Dim row As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Find(definition)
        Assert.Equal("Prompt Timeout", row("Setting_Name"))
        Assert.False(row.Table.Columns("Initial_Value").ReadOnly)
        ' Nothing else in this test inserts a SwitchCommonSetting row, so the list call itself
        ' must have written it, with 30 taken from Default:30!.
        Assert.Equal("30", Sql("SELECT Initial_Value FROM SwitchCommonSetting WHERE SettingGUID = '" & definition.ToString & "'"))
    End Sub

    <Fact>
    Public Sub InsertingDefinitionsAddsTheirSettings()
        Dim switchId As Guid = Guid.NewGuid
        ' The type 3 switch exists before the definition is inserted, so its setting has to be
        ' created for a switch that is already there.
        Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchId.ToString & "', 'Second Switch', 3)")
        Dim begin As New ModelState("SwitchSettingDefinition.INSERT.BEGIN")
        WinServiceController.TransferControl(begin, True, False)
        Assert.Null(begin.Exception)
        ' INSERT.BEGIN returns the DataSet whose first table supplies the row schema; the new row
        ' is filled in and sent back under INSERT.
        Dim ds As DataSet = DirectCast(begin.HashTable("DataSet"), DataSet)
        Dim row As DataRow = ds.Tables(0).NewRow
        row("GUID") = Guid.NewGuid
        row("Setting_Type") = 1
        row("Setting_Category") = "Dial"
        row("Setting_Name") = "Trunk Digit"
        row("Switch_Type") = 3
        row("Data_Type") = "Number"
        row("Description") = "Default:8!"
        ds.Tables(0).Rows.Add(row)
        Dim ms As New ModelState("SwitchSettingDefinition.INSERT")
        ms.HashTable("DataSet") = ds
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The single scalar read expects the switch's global setting to hold 8, taken from
        ' Default:8!.
        Assert.Equal("8", Sql("SELECT Initial_Value FROM SwitchGlobalSetting WHERE SwitchGUID = '" & switchId.ToString & "'"))
    End Sub

    Private Function AddDefinition(settingType As Integer, name As String, switchType As String, description As String) As Guid
        Dim id As Guid = Guid.NewGuid
        ' switchType is formatted in unquoted, so passing NULL stores an SQL NULL rather than
        ' text.
        Sql(String.Format("INSERT INTO SwitchSettingDefinition (GUID, Setting_Type, Setting_Category, Setting_Name, Switch_Type, Data_Type, Description) VALUES ('{0}', {1}, 'Dial', '{2}', {3}, 'Number', '{4}')",
                          id, settingType, name, switchType, description))
        Return id
    End Function

    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
