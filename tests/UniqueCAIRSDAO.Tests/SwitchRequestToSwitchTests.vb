' Builds in memory everything that ToSwitch is handed through the ModelState: a DirectoryLine
' control table whose Port column is tagged with the parameter name PORT, a SwitchScriptParameter
' table that maps each script's PORT to that column, and a run list of the two script GUIDs. Only
' the SwitchScriptMain rows are written to the database beforehand. The test then expects a true
' return, a true ReturnValue and two SwitchRequestParameter rows that hold the port value, one for
' each script.
Imports Unique.CAIRS.Common
Imports Unique.Framework
Imports Unique.Utilities

''' <summary>
''' SwitchRequest.ToSwitch: each script of the run list becomes a request with its parameters,
''' filled from the control row's column that the parameter's RelatedCAIRSField names.
''' </summary>
Public Class SwitchRequestToSwitchTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Unlike the dispatcher tests, only the three script and request tables are created, and
        ' ToSwitch is called directly on a new SwitchRequest.
        db.CreateTables("SwitchScriptMain", "SwitchRequest", "SwitchRequestParameter")
    End Sub

    <Fact>
    Public Sub TwoScriptsAreBothSentAndReportedAsSent()
        Dim first As Guid = Guid.NewGuid, second As Guid = Guid.NewGuid
        ' Both scripts are public, in release phase 1 and tied to DirectoryLine, the same name
        ' that is given to the control DataTable below.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchScriptMain (GUID, Script_Category, Script_Name, IsPublic, ReleasePhase, Last_Updated_Date, RelatedCAIRSTable) VALUES ('" & first.ToString & "', 'Lines', 'Add Line', 1, 1, GETDATE(), 'DirectoryLine'), ('" & second.ToString & "', 'Lines', 'Set Port', 1, 1, GETDATE(), 'DirectoryLine')")
        Dim control As New DataTable("DirectoryLine")
        control.Columns.Add("SwitchGUID", GetType(Guid))
        ' Columns.Add returns the new column, so the PORT tag lands on the Port column itself;
        ' this is the name that the parameter rows below refer to.
        Unique.CAIRS.Common.Display.Properties.ParameterName(control.Columns.Add("Port", GetType(String))) = "PORT"
        control.Rows.Add(Guid.NewGuid, "01A0101")
        Dim ds As New DataSet
        ds.Tables.Add(control)
        Dim parameters As New DataTable("SwitchScriptParameter")
        parameters.Columns.Add("ScriptGUID", GetType(Guid))
        parameters.Columns.Add("Parameter_Name", GetType(String))
        parameters.Columns.Add("RelatedCAIRSField", GetType(String))
        parameters.Rows.Add(first, "PORT", "Port")
        parameters.Rows.Add(second, "PORT", "Port")
        Dim ms As New ModelState("SwitchRequest.INSERT")
        ms.HashTable("DataSet") = ds
        ms.HashTable("ScriptParameterList") = parameters
        ms.HashTable("ScriptRunList") = New List(Of Guid) From {first, second}
        ' A system administrator with a fresh GUID is passed to ToSwitch as the CoreUser of a
        ' Privileges object.
        Dim user As New Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid, .UserName = "tester", .IsSystemAdministrator = True}

        Assert.True(New Unique.CAIRS.DAO.SwitchRequest().ToSwitch(ms, New Privileges With {.CoreUser = user}))
        Assert.True(CBool(ms.HashTable("ReturnValue")))
        ' The rows are counted by value rather than by request, so 2 means that each of the two
        ' scripts got its own parameter row filled with 01A0101 from the single control row.
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM SwitchRequestParameter WHERE Parameter_Value = '01A0101'")))
    End Sub
End Class
