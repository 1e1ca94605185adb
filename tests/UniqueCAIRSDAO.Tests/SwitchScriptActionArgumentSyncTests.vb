' Seeds a script with two parameters, Extension at position 1 and Port at position 2, and an
' action that already has an argument for Extension only. It then lists the action's arguments
' through the dispatcher. The check has two sides: the listed Port row must carry SortPosition 2
' from its parameter, and exactly one Port argument row must now exist in the database for that
' action and script.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A script action's argument list as the script association screen asks for it (with the
''' script's GUID): a parameter of the script that has no argument yet gets one, saved under the
''' action and listed in the parameter's position.
''' </summary>
Public Class SwitchScriptActionArgumentSyncTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchScriptMain", "SwitchScriptActionArgAssoc", "SwitchScriptParameter", "SwitchScriptArgsToParameters")
    End Sub

    <Fact>
    Public Sub AParameterWithoutAnArgumentGetsOne()
        Dim script As Guid = Guid.NewGuid, action As Guid = Guid.NewGuid
        ' The rows are inserted out of position order, Port first, so a SortPosition of 2 for Port
        ' can only come from the parameter row and not from the order of insertion.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchScriptParameter (ScriptGUID, Parameter_Name, SortPosition, IsOptional, IsByRef) VALUES ('" & script.ToString & "', 'Port', 2, 0, 0), ('" & script.ToString & "', 'Extension', 1, 0, 0)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchScriptActionArgAssoc (GUID, SwitchScriptActnAssocGUID, ScriptGUID, Parameter_Name) VALUES (NEWID(), '" & action.ToString & "', '" & script.ToString & "', 'Extension')")

        Dim ms As New ModelState("SwitchScriptActionArgAssoc.LIST")
        ' GUID names the action and ScriptGUID the script; both go into the same ModelState before
        ' the single LIST call.
        ms.HashTable("GUID") = action
        ms.HashTable("ScriptGUID") = script
        WinServiceController.TransferControl(ms, True, False)

        Dim port As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Select("Parameter_Name = 'Port'").Single
        Assert.Equal(2, CInt(port("SortPosition")))
        ' The count must be exactly 1, so the LIST call has to add the missing argument once and
        ' write no duplicate.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM SwitchScriptActionArgAssoc WHERE Parameter_Name = 'Port' AND SwitchScriptActnAssocGUID = '" & action.ToString & "' AND ScriptGUID = '" & script.ToString & "'")))
    End Sub
End Class
