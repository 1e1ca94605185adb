' Three tests drive the SwitchScript keys through WinServiceController with ModelStates filled as
' a screen would fill them, then read the results from the ModelState or the database. AddScript
' writes one SwitchScriptMain row with the given table, switch type, row state and public flag and
' returns its GUID, and Sql runs raw statements against the fixture database. Each test seeds
' decoys that differ from the wanted script in one property, so a lookup that ignored that
' property would return the wrong or extra scripts.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The switch script lookups through the in-process dispatcher: a script is found by the table it
''' is for (RelatedCAIRSTable), its switch type and its row state (DataRowState), and the scripts to
''' run for a switch are the public ones of that table, type and row state; the association update
''' rewrites or removes assignments by their GUID.
''' </summary>
Public Class SwitchScriptLookupTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Besides the twelve shared tables, this creates the switch, script and script association
        ' tables, along with the three further tables listed with them.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchSoftwareLoad", "ResourceManagerMain", "TDMToVoipAssociationMain", "Switch", "SwitchScriptMain", "SwitchScriptParameter", "SwitchScriptTableAssoc")
    End Sub

    <Fact>
    Public Sub TheScriptGuidIsFoundByTableSwitchTypeAndRowState()
        ' The decoys are a script with the same type and row state but another table, and one with
        ' the same table and type but row state 2; only the middle script matches SetMain, type 1,
        ' state 1.
        AddScript("Add Line", "DirectoryLine", 1, 1, True)
        Dim script As Guid = AddScript("Add Set", "SetMain", 1, 1, True)
        AddScript("Change Set", "SetMain", 1, 2, True)

        Dim ms As New ModelState("SwitchScript.LIST.GETSCRIPTGUID")
        ms.HashTable("Table_Name") = "SetMain"
        ms.HashTable("SwitchType") = 1
        ms.HashTable("RowState") = 1
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.Equal(script, ms.HashTable("ScriptGUID"))
    End Sub

    <Fact>
    Public Sub TheScriptsToRunAreThePublicOnesOfTheSwitchType()
        Dim switchId As Guid = Guid.NewGuid
        ' The switch is type 3, and no SwitchType is put into the ModelState, so GETSCRIPTLIST has
        ' only the switch GUID, table name and row state to go on.
        Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchId.ToString & "', 'Script Switch', 3)")
        Dim script As Guid = AddScript("Delete Set", "SetMain", 3, 3, True)
        ' The private script and the type 4 script share the table and row state with the wanted
        ' one, so the expected list holds only the public type 3 script.
        AddScript("Delete Set Private", "SetMain", 3, 3, False)
        AddScript("Delete Set Other Type", "SetMain", 4, 3, True)

        Dim ms As New ModelState("SwitchScript.LIST.GETSCRIPTLIST")
        ms.HashTable("GUID") = switchId
        ms.HashTable("Table_Name") = "SetMain"
        ms.HashTable("RowState") = 3
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The lists are compared element by element, so the run list must hold exactly one GUID.
        Assert.Equal(New List(Of Guid) From {script}, DirectCast(ms.HashTable("ScriptRunList"), List(Of Guid)))
    End Sub

    <Fact>
    Public Sub TheAssociationUpdateReordersAndRemovesAssignments()
        Dim script As Guid = AddScript("Assigned Script", "SetButton", 2, 2, True)
        Dim kept As Guid = Guid.NewGuid, removed As Guid = Guid.NewGuid
        ' Both assignments start with ExecOrder 1 on the same script; the checked rows then ask
        ' for 5 on one and mark the other unassigned.
        For Each assignment As Guid In {kept, removed}
            Sql("INSERT INTO SwitchScriptTableAssoc (GUID, ScriptGUID, WorkOrderRunTime, ExecOrder) VALUES ('" & assignment.ToString & "', '" & script.ToString & "', 1, 1)")
        Next
        Dim checkedRows As New DataTable
        checkedRows.Columns.Add("GUID", GetType(Guid))
        checkedRows.Columns.Add("ScriptAssocGUID", GetType(Guid))
        checkedRows.Columns.Add("IsAssigned", GetType(Boolean))
        ' ExecOrder is a Byte column, so an order in these rows can only run from 0 to 255.
        checkedRows.Columns.Add("ExecOrder", GetType(Byte))
        ' The row values follow the column order: script, assignment GUID, IsAssigned, ExecOrder.
        checkedRows.Rows.Add(script, kept, True, 5)
        checkedRows.Rows.Add(script, removed, False, 1)

        Dim ms As New ModelState("SwitchScript.ScriptAssoc.UPDATE")
        ms.HashTable("DataTable") = checkedRows
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.Equal(5, CInt(Sql("SELECT ExecOrder FROM SwitchScriptTableAssoc WHERE GUID = '" & kept.ToString & "'")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SwitchScriptTableAssoc WHERE GUID = '" & removed.ToString & "'")))
    End Sub

    Private Function AddScript(name As String, table As String, switchType As Integer, rowState As Integer, isPublic As Boolean) As Guid
        Dim id As Guid = Guid.NewGuid
        ' The values are formatted straight into the SQL text; the public flag becomes 1 or 0, and
        ' Last_Updated_Date is a constant literal.
        Sql(String.Format("INSERT INTO SwitchScriptMain (GUID, Script_Category, Script_Name, IsPublic, ReleasePhase, Last_Updated_Date, SwitchType, DataRowState, RelatedCAIRSTable) VALUES ('{0}', 'Sets', '{1}', {2}, 1, '2026-12-01', {3}, {4}, '{5}')",
                          id, name, If(isPublic, 1, 0), switchType, rowState, table))
        Return id
    End Function

    ''' <summary>
    ''' Returns whatever DaoTestDatabase.Execute gives for the statement; callers convert it with
    ''' CInt when they use it for COUNT and ExecOrder queries.
    ''' </summary>
    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
