' Seeds a site, a switch, and a number plan tied to both, with two listings: one full seven-digit
' number and one four-digit number. A scheduled template writes into a private temporary folder.
' The first run of the service key must write both numbers at full length as insert lines, keep
' two rows in the last generated list and advance the cycle counter. The template is then set to
' change mode and one listing is marked deleted. The second run must leave only a delete line in
' the file and one kept row.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The 911 interface service: a scheduled NENA template writes its number plan's numbers to its file
''' and keeps them as its last generated list; a change run then writes only what changed.
''' </summary>
Public Class Interface911ServiceTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Each instance gets its own folder under the temp path so runs never share an output file;
    ''' Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly m_folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "i911_" & Guid.NewGuid.ToString("N"))

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "SwitchConnection", "UserSettings",
                        "Interface911", "Interface911_DialPlans", "Interface911_ColumnMapping", "Interface911NENA2LastGeneratedList",
                        "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing", "StandardDirectory",
                        "CiscoDirectory", "AS5300Phone", "CALTETIXAddress", "NumberPlanBySiteAndSwitch")
        IO.Directory.CreateDirectory(m_folder)
    End Sub

    Private Shared Sub SignOut()
        ' This writes through the current core manager's session, so the constructor sets the
        ' manager before calling it.
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
        IO.Directory.Delete(m_folder, True)
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub ScheduledNenaTemplateWritesItsNumbersThenOnlyTheChanges()
        Dim site As Guid = Guid.NewGuid, sw As Guid = Guid.NewGuid, plan As Guid = Guid.NewGuid, template As Guid = Guid.NewGuid
        Scalar("INSERT INTO Site (GUID, Site) VALUES ('" & site.ToString & "', 'S1')")
        Scalar("INSERT INTO Switch (GUID, Switch_Name) VALUES ('" & sw.ToString & "', 'SW1')")
        Scalar("INSERT INTO NumberPlanMain (GUID, Number_Plan_Name, Number_Plan_Type, Dial_Length, Country_Code, Directory_Number_Mask, Months_Before_Reuse, Official, Standard_Directory_Link_Option, Interface_911_Prefix) VALUES ('" & plan.ToString & "', 'P1', 0, 7, '1', '555####', 0, 1, 0, '555')")
        Scalar("INSERT INTO NumberPlanSiteAssociation (GUID, NumberPlanGUID, SiteGUID) VALUES (NEWID(), '" & plan.ToString & "', '" & site.ToString & "')")
        Scalar("INSERT INTO NumberPlanSwitchAssociation (GUID, NumberPlanGUID, SwitchGUID) VALUES (NEWID(), '" & plan.ToString & "', '" & sw.ToString & "')")
        Scalar("INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type, SwitchGUID) VALUES (NEWID(), '" & plan.ToString & "', '5551001', 0, '" & sw.ToString & "')")
        Scalar("INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type, SwitchGUID) VALUES (NEWID(), '" & plan.ToString & "', '1002', 0, '" & sw.ToString & "')")
        ' Path ends with a slash and File_Name carries no extension; the service's output is read
        ' below as e911.txt in that folder.
        Scalar("INSERT INTO Interface911 (GUID, Template_Name, Format_911, Path, File_Name, Extension_Length, NENA_Format, Initialize_or_Change, Company_Name, State, Extract_Date, Cycle_Counter, No_Header_Footer, Run_On_Schedule, Remove_Counter_In_File_Name, Input_Data_Source, Standard_Records_Only) " &
               "VALUES ('" & template.ToString & "', 'T1', 1, '" & m_folder & "/', 'e911', 7, 2, 0, 'Org', 'VA', '121526', 1, 1, 1, 1, 0, 0)")
        Scalar("INSERT INTO Interface911_DialPlans (GUID, Interface911GUID, NumberPlanMainGUID) VALUES (NEWID(), '" & template.ToString & "', '" & plan.ToString & "')")
        Dim file As String = IO.Path.Combine(m_folder, "e911.txt")

        WinServiceController.TransferControl(New ModelState("WindowService.UPDATE.Run911Interface"), True, False)

        Dim lines As String() = IO.File.ReadAllLines(file)
        ' The first 11 characters are a change code, three spaces and the number. The four-digit
        ' listing comes out with the plan's 555 prefix. Sorting makes the check independent of
        ' output order.
        Assert.Equal({"I   5551001", "I   5551002"}, lines.Select(Function(l) l.Substring(0, 11)).OrderBy(Function(l) l).ToArray)
        ' Only the first line's length is checked; each written record is expected to be 511
        ' characters long.
        Assert.Equal(511, lines(0).Length)
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Interface911NENA2LastGeneratedList")))
        ' The counter was seeded as 1, so a value of 2 shows the run advanced it by one.
        Assert.Equal(2, CInt(Scalar("SELECT Cycle_Counter FROM Interface911")))

        Scalar("UPDATE Interface911 SET Initialize_or_Change = 1")
        ' Marking a deletion date on the four-digit listing is the only data change before the
        ' change run.
        Scalar("UPDATE NumberPlanListing SET Date_Last_Deleted = '2026-12-01' WHERE Directory_Number = '1002'")
        WinServiceController.TransferControl(New ModelState("WindowService.UPDATE.Run911Interface"), True, False)

        ' The file holds only the delete line, so the change run replaced the earlier file rather
        ' than appending to it.
        Assert.Equal({"D   5551002"}, IO.File.ReadAllLines(file).Select(Function(l) l.Substring(0, 11)).ToArray)
        ' The deleted number leaves the last generated list, leaving one number for the next
        ' change run to compare against.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Interface911NENA2LastGeneratedList")))
    End Sub
End Class
