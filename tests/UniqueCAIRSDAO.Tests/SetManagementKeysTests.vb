' Drives set management and speed dial group keys through WinServiceController.TransferControl,
' passing inputs and reading results in the ModelState's HashTable, against tables the
' DaoTestDatabase fixture creates. Rows are seeded with raw SQL through the Sql helper. AddSet
' builds a set with one button and one directory line, and LineOf reads that line's GUID back so
' hunt group rows can point at it. The transaction tests put their own open SqlConnection and
' SqlTransaction into the HashTable. They count rows inside that transaction, roll back, and count
' again through Sql once the connection is disposed. ImportOnPort and Flags each wrap one request
' and hand back its exception or its two configuration flags.
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The set management data object's keys as their callers send them: a saved set's configuration
''' type (reopening a set), a set saved inside the caller's transaction (the hunt group and speed
''' dial group data objects), and the speed dial group joining that transaction.
''' </summary>
Public Class SetManagementKeysTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' xUnit's class fixture gives every test in the class the same database, so rows one test
    ''' inserts stay visible to the others; the checks are keyed on fresh GUIDs so they count only
    ''' their own rows.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Every set and speed dial group here uses this site and switch; the transaction test expects
    ''' the insert to hand SwitchId back under "SwitchGUID".
    ''' </summary>
    Private Shared ReadOnly SiteId As New Guid("5eed0000-0000-4000-8000-000000000b01")
    Private Shared ReadOnly SwitchId As New Guid("5eed0000-0000-4000-8000-000000000b02")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' xUnit builds a new instance of the class for every test, so the core manager with the
        ' Windows memory group is installed before each test's first request.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "Assignment", "CallPickUpGroupMember", "SwitchHuntGroup", "SwitchHuntGroupMember", "SpeedDialGroup")
    End Sub

    <Fact>
    Public Sub ReopeningASetFindsWhetherItIsAHuntGroupPilotMemberOrPlainSet()
        Dim pilot As Guid = AddSet("ct-pilot", 1)
        Dim member As Guid = AddSet("ct-member", 2)
        Dim plain As Guid = AddSet("ct-plain", 3)
        Dim group As Guid = Guid.NewGuid
        ' The hunt group names its pilot by the pilot set's directory line GUID, not its set GUID,
        ' and the member row below does the same in Member, so the configuration type has to be
        ' found through the set's line.
        Sql("INSERT INTO SwitchHuntGroup (GUID, SwitchGUID, Hunt_Group_Name, Pilot_Member) VALUES ('" & group.ToString & "', '" & SwitchId.ToString & "', 'HG', '" & LineOf(pilot).ToString & "')")
        Sql("INSERT INTO SwitchHuntGroupMember (GUID, DirectoryHuntGroupGUID, Member, Position) VALUES (NEWID(), '" & group.ToString & "', '" & LineOf(member).ToString & "', 1)")

        ' Flags returns {IsHuntGroupScript, IsHuntGroupMemberScript}: the pilot gives {True,
        ' False}, the member {False, True} and the plain set neither.
        Assert.Equal({True, False}, Flags(pilot))
        Assert.Equal({False, True}, Flags(member))
        Assert.Equal({False, False}, Flags(plain))
    End Sub

    <Fact>
    Public Sub ASetSavedInTheCallersTransactionGoesWithItsRollback()
        Dim ds As DataSet = SetManagement.GetEmptyDataSet()
        Dim setId As Guid = Guid.NewGuid
        ' The rows chain by GUID: the button's SetGUID is the set, and the line's SetButtonGUID
        ' and DirLinePropsGUID are the button and the properties row. That is why button and props
        ' are kept in variables.
        ds.Tables("SetMain").Rows.Add(NewRow(ds.Tables("SetMain"), "GUID", setId, "SiteGUID", SiteId, "SwitchGUID", SwitchId, "Set_Device_Identifier", "tx-set"))
        Dim button As DataRow = NewRow(ds.Tables("SetButton"), "GUID", Guid.NewGuid, "SetGUID", setId, "Button_Number", 1, "Button_Type", 0, "Button_Channel", 0)
        ds.Tables("SetButton").Rows.Add(button)
        Dim props As DataRow = NewRow(ds.Tables("DirectoryLineProperties"), "GUID", Guid.NewGuid)
        ds.Tables("DirectoryLineProperties").Rows.Add(props)
        ds.Tables("DirectoryLine").Rows.Add(NewRow(ds.Tables("DirectoryLine"), "GUID", Guid.NewGuid, "SetButtonGUID", button("GUID"), "DirLinePropsGUID", props("GUID"), "Publishing", 0, "NumberPlanListingGUID", Guid.NewGuid))

        Using conn As New SqlConnection(m_db.ConnectionString)
            conn.Open()
            Dim tran As SqlTransaction = conn.BeginTransaction
            ' With "DBTransaction" and "DBConnection" present, the insert writes on the caller's
            ' connection inside its open transaction; the counts below only see the rows because
            ' they use that transaction.
            Dim ms As New ModelState("SetManagement.INSERT")
            ms.HashTable("DataSet") = ds
            ms.HashTable("DBTransaction") = tran
            ms.HashTable("DBConnection") = conn
            WinServiceController.TransferControl(ms, True, False)
            Assert.Null(ms.Exception)
            Assert.Equal(SwitchId, ms.HashTable("SwitchGUID"))
            ' SqlClient refuses a command on a connection with a pending local transaction unless
            ' the command carries that transaction, so each count passes tran.
            Dim inTransaction = Function(table As String, column As String) CInt(New SqlCommand("SELECT COUNT(*) FROM " & table & " WHERE " & column & " = '" & setId.ToString & "'", conn, tran).ExecuteScalar())
            ' One Assignment row for the set is expected even though the DataSet was given no
            ' Assignment row, so the insert creates it.
            Assert.Equal({1, 1, 1}, {inTransaction("SetMain", "GUID"), inTransaction("SetButton", "SetGUID"), inTransaction("Assignment", "SetGUID")})
            tran.Rollback()
        End Using

        ' After the rollback neither the set nor its line remains; the line is found through the
        ' button GUID kept from the DataSet.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE GUID = '" & setId.ToString & "'")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM DirectoryLine WHERE SetButtonGUID = '" & button("GUID").ToString & "'")))
    End Sub

    <Fact>
    Public Sub ASpeedDialGroupSavedInTheCallersTransactionGoesWithItsRollback()
        Dim groupId As Guid = Guid.NewGuid
        ' The DataSet holds only the SpeedDialGroup table built from its schema class, with one
        ' row for the fixed switch.
        Dim table As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SpeedDialGroup)
        table.Rows.Add(NewRow(table, "GUID", groupId, "SwitchGUID", SwitchId, "DirectoryLineGUID", Guid.NewGuid))
        Dim ds As New DataSet
        ds.Tables.Add(table)

        Using conn As New SqlConnection(m_db.ConnectionString)
            conn.Open()
            Dim tran As SqlTransaction = conn.BeginTransaction
            Dim ms As New ModelState("SpeedDialGroup.INSERT")
            ms.HashTable("DataSet") = ds
            ms.HashTable("DBTransaction") = tran
            ms.HashTable("DBConnection") = conn
            WinServiceController.TransferControl(ms, True, False)
            Assert.Null(ms.Exception)
            tran.Rollback()
        End Using

        ' Zero rows after rollback shows the group was written in the caller's transaction and not
        ' committed on a connection of its own.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SpeedDialGroup WHERE GUID = '" & groupId.ToString & "'")))
    End Sub

    <Fact>
    Public Sub AnImportedSetOnAPortInUseIsRefusedExceptThroughTheSharedPortStep()
        Dim port As Guid = Guid.NewGuid
        Sql("INSERT INTO SetMain (GUID, SiteGUID, SwitchGUID, Set_Device_Identifier, PortGUID) VALUES (NEWID(), '" & SiteId.ToString & "', '" & SwitchId.ToString & "', 'on-port', '" & port.ToString & "')")

        ' Order matters: the plain import is refused first, so only the shared-port import adds a
        ' row. The port ends with 2 sets, the seeded one and the shared one, not 3.
        Dim refused As Exception = ImportOnPort("SetManagement.INSERT.Import", "second-on-port", port)
        Dim taken As Exception = ImportOnPort("SetManagement.INSERT.Import.SharedPort", "shared-on-port", port)

        Assert.Contains("Shared Port", refused.Message)
        Assert.Null(taken)
        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE PortGUID = '" & port.ToString & "'")))
    End Sub

    ''' <summary>One imported record (a set on the port) sent as the import screen sends it; the exception it ends with, if any.</summary>
    Private Function ImportOnPort(actionKey As String, identifier As String, port As Guid) As Exception
        ' No connection or transaction keys are set, so the import runs outside any caller
        ' transaction. A failure is returned whether the dispatch throws it or records it in
        ' ms.Exception; Nothing means the set was saved.
        Dim ds As DataSet = SetManagement.GetEmptyDataSet()
        Dim setId As Guid = Guid.NewGuid
        ds.Tables("SetMain").Rows.Add(NewRow(ds.Tables("SetMain"), "GUID", setId, "SiteGUID", SiteId, "SwitchGUID", SwitchId, "Set_Device_Identifier", identifier, "PortGUID", port))
        ds.Tables("SetButton").Rows.Add(NewRow(ds.Tables("SetButton"), "GUID", Guid.NewGuid, "SetGUID", setId, "Button_Number", 1, "Button_Type", 0, "Button_Channel", 0))
        Dim ms As New ModelState(actionKey)
        ms.HashTable("DataSet") = ds
        Try
            WinServiceController.TransferControl(ms, True, False)
        Catch ex As Exception
            Return ex
        End Try
        Return ms.Exception
    End Function

    ''' <summary>IsHuntGroupScript and IsHuntGroupMemberScript as SetManagement.SELECT.GetConfigurationType gives them (ConfiguredSet.GetConfigurationType's request).</summary>
    Private Function Flags(setId As Guid) As Boolean()
        ' Each of these sets must yield exactly one row, and none of them may be flagged as a
        ' subloader script.
        Dim ms As New ModelState("SetManagement.SELECT.GetConfigurationType")
        ms.HashTable("GUID") = setId
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Dim row As DataRow = Assert.Single(DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow)())
        Assert.False(CBool(row("IsSubloaderScript")))
        Return {CBool(row("IsHuntGroupScript")), CBool(row("IsHuntGroupMemberScript"))}
    End Function

    ''' <summary>A set with one button and one directory line; returns the set's GUID.</summary>
    Private Function AddSet(identifier As String, n As Integer) As Guid
        ' AddSet gives the set one button (number 1) whose line gets a new GUID from NEWID, which
        ' is why LineOf has to read it back.
        Dim setId As Guid = Guid.NewGuid, buttonId As Guid = Guid.NewGuid, propsId As Guid = Guid.NewGuid
        Sql("INSERT INTO SetMain (GUID, SiteGUID, SwitchGUID, Set_Device_Identifier) VALUES ('" & setId.ToString & "', '" & SiteId.ToString & "', '" & SwitchId.ToString & "', '" & identifier & "')")
        Sql("INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type, Button_Channel) VALUES ('" & buttonId.ToString & "', '" & setId.ToString & "', 1, 0, 0)")
        Sql("INSERT INTO DirectoryLineProperties (GUID) VALUES ('" & propsId.ToString & "')")
        Sql("INSERT INTO DirectoryLine (GUID, SetButtonGUID, DirLinePropsGUID, Publishing, NumberPlanListingGUID) VALUES (NEWID(), '" & buttonId.ToString & "', '" & propsId.ToString & "', 0, NEWID())")
        Return setId
    End Function

    Private Function LineOf(setId As Guid) As Guid
        ' Joins lines to buttons on SetButtonGUID and filters by the set; this gives one GUID only
        ' because AddSet made a single button with a single line.
        Return CType(Sql("SELECT DirectoryLine.GUID FROM DirectoryLine INNER JOIN SetButton ON DirectoryLine.SetButtonGUID = SetButton.GUID WHERE SetButton.SetGUID = '" & setId.ToString & "'"), Guid)
    End Function

    Private Shared Function NewRow(table As DataTable, ParamArray values As Object()) As DataRow
        Dim row As DataRow = table.NewRow
        ' Values come as name/value pairs, so the loop steps by 2: ("GUID", id, "Button_Number",
        ' 1) sets two columns. An odd count indexes past the end, and columns left unnamed keep
        ' the table's defaults.
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        Return row
    End Function

    Private Function Sql(text As String) As Object
        ' Callers convert what Execute returns themselves, with CInt for counts and CType for a
        ' GUID.
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
