' Runs two SetButton requests through WinServiceController.TransferControl against the shared
' DaoTestDatabase fixture: a select of one set's buttons and the orphan set removal. Each test
' seeds its own rows with raw SQL through AddSet, AddButton and Sql, sends a ModelState by key,
' then checks that ms.Exception stays null and reads the result or counts rows. The fixture
' database is shared by every test in the class, so each assertion filters by the GUIDs that test
' created instead of counting whole tables.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The set button keys read SetButton by its columns (SetGUID, not SetMainGUID): SetButton.SELECT gives
''' the buttons of the set, and the orphan set removal deletes the sets none of whose buttons has a
''' directory line, with their buttons, and the sets without buttons, each of its deletes built on the
''' same subquery.
''' </summary>
Public Class SetButtonColumnTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The class fixture, kept only for its connection string.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' xUnit builds a new instance for each test, so the process-wide CoreManager is assigned
        ' again before every test.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SetMain", "SetButton", "DirectoryLine", "SetButtonFeatures", "CallPickUpGroupMember", "IntercomGroupMember", "Assignment")
    End Sub

    <Fact>
    Public Sub SelectGivesTheButtonsOfTheSet()
        ' The set under test gets buttons 1 and 2, and a second set gets a button 1 of its own, so
        ' a match on Button_Number alone would return three rows instead of two.
        Dim setId As Guid = AddSet("SEL-1")
        AddButton(setId, 1)
        AddButton(setId, 2)
        AddButton(AddSet("SEL-2"), 1)
        Dim ms As New ModelState("SetButton.SELECT")
        ' The key holds the set's GUID; the select must match it against SetButton.SetGUID.
        ms.HashTable("GUID") = setId

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("SetButton").Rows.Cast(Of DataRow)().ToList()
        Assert.Equal(2, rows.Count)
        Assert.All(rows, Sub(r) Assert.Equal(setId, CType(r("SetGUID"), Guid)))
    End Sub

    <Fact>
    Public Sub RemoveOrphansDeletesTheSetsWithoutDirectoryLines()
        ' Three cases: ORPH-1 has a button but no directory line, ORPH-2 has no buttons, and
        ' ORPH-3 has a button that one DirectoryLine row points at.
        Dim orphan As Guid = AddSet("ORPH-1")
        AddButton(orphan, 1)
        Dim empty As Guid = AddSet("ORPH-2")
        Dim kept As Guid = AddSet("ORPH-3")
        Dim keptButton As Guid = AddButton(kept, 1)
        ' Only SetButtonGUID matters here; the line's other GUID columns get fresh NEWID values.
        Sql("INSERT INTO DirectoryLine (GUID, SetButtonGUID, DirLinePropsGUID, Publishing, NumberPlanListingGUID) VALUES (NEWID(), '" & keptButton.ToString & "', NEWID(), 0, NEWID())")
        ' No parameters are set, so the removal works over every set in the database.
        Dim ms As New ModelState("SetMain.DELETE.RemoveOrphanSetMainandRelatedRecords")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Both kinds of orphan are gone, and the orphan's button is deleted with it.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE GUID IN ('" & orphan.ToString & "', '" & empty.ToString & "')")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SetButton WHERE SetGUID = '" & orphan.ToString & "'")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM SetButton WHERE SetGUID = '" & kept.ToString & "'")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE GUID = '" & kept.ToString & "'")))
    End Sub

    ''' <summary>
    ''' The identifier is placed between single quotes exactly as given, so callers pass plain text
    ''' without apostrophes; SiteGUID is a fresh NEWID.
    ''' </summary>
    Private Function AddSet(identifier As String) As Guid
        Dim id As Guid = Guid.NewGuid
        Sql("INSERT INTO SetMain (GUID, SiteGUID, Set_Device_Identifier) VALUES ('" & id.ToString & "', NEWID(), '" & identifier & "')")
        Return id
    End Function

    ''' <summary>
    ''' Inserts the button with type and channel 0 and returns its own GUID, which is what a
    ''' DirectoryLine row refers to.
    ''' </summary>
    Private Function AddButton(setId As Guid, number As Integer) As Guid
        Dim id As Guid = Guid.NewGuid
        Sql("INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type, Button_Channel) VALUES ('" & id.ToString & "', '" & setId.ToString & "', " & number & ", 0, 0)")
        Return id
    End Function

    ''' <summary>
    ''' Callers treat the result as a scalar, such as the CInt of a COUNT(*).
    ''' </summary>
    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
