' Drives list, select, insert and delete keys through WinServiceController.TransferControl against
' the shared DaoTestDatabase and checks what each handler returns, plus two checks of
' command-builder SQL text that are built without a dispatch. The constructor clears the cached
' privilege session, installs a core manager over the process memory group and creates the tables
' the tests use, and Dispose clears the session again. Each test seeds rows with raw INSERT
' statements and builds a ModelState whose key names the handler and whose HashTable carries the
' inputs. It then dispatches that ModelState and reads the DataSet or other outputs the handler
' left in the same HashTable.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' List keys through the in-process dispatcher, one of each kind of mend: a key routed by an action
''' class's basic keys, a handler whose fields name their columns, a handler with no list display,
''' a handler under the root its keys send, the address handler written for its account keys; and a
''' select field grouped by (GROUPBY).
''' </summary>
Public Class ListKeyTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    ''' <summary>
    ''' One fixture instance is shared by every test of this class, and xUnit passes it to each new
    ''' test instance's constructor.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Runs before the core manager is installed, so no privilege session cached by an earlier
        ' class survives into this instance's dispatches.
        NewSession()
        ' Every TransferControl call below depends on this process-wide core manager. It is
        ' replaced on each test instance and backed by the same singleton memory group whose
        ' session NewSession clears.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The continuation line lists the tables this class's tests seed, list or delete from.
        ' Each test needs its tables to exist before its first INSERT.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "LandRadioType", "SwitchCard", "SetNotes", "CESRepairQueue", "WorkOrderAssetReservation", "Address", "BillingAccountAddressAssoc")
    End Sub

    ''' <summary>The process signs in afresh on this class's database (the session of another class's database is dropped with it).</summary>
    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clears the session again when the test ends, so whatever runs next does not pick up a
        ' session tied to this database.
        NewSession()
    End Sub

    ''' <summary>
    ''' Dispatches a key and returns table 0 of the DataSet the handler stores under "DataSet". A
    ''' parent is sent as "GUID", the value the handlers filter child rows by. If no DataSet was
    ''' stored, the Tables access fails with NullReferenceException.
    ''' </summary>
    Private Function List(key As String, Optional parent As Guid? = Nothing) As DataTable
        Dim ms As New ModelState(key)
        If parent.HasValue Then ms.HashTable("GUID") = parent.Value
        ' The handler's outputs are read from the same ModelState as soon as this call returns.
        WinServiceController.TransferControl(ms, True, False)
        Return DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
    End Function

    <Fact>
    Public Sub ActionClassWithTheBasicKeysRoutesItsList()
        ' Only one row is inserted, so row 0 must be it, which shows the key reached a handler
        ' that selects Radio_Type.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO LandRadioType (GUID, Radio_Type) VALUES (NEWID(), 'VHF')")

        Assert.Equal("VHF", List("LandRadioType.LIST").Rows(0)("Radio_Type"))
    End Sub

    <Fact>
    Public Sub HandlerFieldsNameTheirColumns()
        ' switchA and setA are the parents sent as GUID. The third card and the second note get
        ' random parents, so each filter has a row to exclude.
        Dim switchA As Guid = Guid.NewGuid, setA As Guid = Guid.NewGuid
        ' Cards are inserted as B2 then A1, so the expected A1, B2 result comes from sorting on
        ' Name, not from insert order.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchCard (GUID, SwitchGUID, Name) VALUES (NEWID(), '" & switchA.ToString & "', 'B2'), (NEWID(), '" & switchA.ToString & "', 'A1'), (NEWID(), NEWID(), 'C3')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SetNotes (GUID, SetMainGUID, Date_Of_Note, Note_Text) VALUES (NEWID(), '" & setA.ToString & "', GETDATE(), 'moved'), (NEWID(), NEWID(), GETDATE(), 'other')")

        ' Cards of one switch (SwitchGUID), sorted by Name; notes of one set (SetMainGUID).
        Assert.Equal({"A1", "B2"}, List("SwitchCard.LIST", switchA).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))).ToArray)
        ' Single() fails if the note under the random set is returned, so this also checks the
        ' SetMainGUID filter.
        Assert.Equal("moved", List("SetNotes.LIST", setA).Rows.Cast(Of DataRow).Single()("Note_Text"))
    End Sub

    <Fact>
    Public Sub HandlerWithNoListDisplayListsThroughTheBasicDisplay()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CESRepairQueue (GUID, RepairType) VALUES (NEWID(), 2)")
        ' The key's root is CESRepairs while the table is CESRepairQueue. The display chosen is
        ' asserted below.
        Dim ms As New ModelState("CESRepairs.LIST")

        WinServiceController.TransferControl(ms, True, False)

        ' The display the list was loaded from is the basic menu view named after the table.
        Assert.Equal("DisplayBasicMenuView.CESRepairQueue", ms.HashTable("LoadOnDemand_DisplayKeyForSave"))
        ' One seeded row, one listed row.
        Assert.Equal(1, DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub AssetReservationKeysReachTheirHandler()
        Dim item As Guid = Guid.NewGuid, order As Guid = Guid.NewGuid
        ' Two reservations of the same item, one under a random order and one under the order sent
        ' as WorkOrderGUID. The single expected row is therefore the random order's.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO WorkOrderAssetReservation (WorkOrderGUID, AssetGUID, AssetType, TempReservation, ReservedTime) VALUES (NEWID(), '" & item.ToString & "', 'Set', 0, GETDATE()), ('" & order.ToString & "', '" & item.ToString & "', 'Set', 0, GETDATE())")
        Dim ms As New ModelState("WorkOrderAssetReservations.SELECT")
        ms.HashTable("WorkOrderGUID") = order
        ms.HashTable("ItemGUID") = item

        WinServiceController.TransferControl(ms, True, False)

        ' The item's reservations by other orders.
        Assert.Equal(1, DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub AddressAccountKeysKeepTheAssignment()
        Dim address As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Address (GUID, Street) VALUES ('" & address.ToString & "', '1 Main St')")
        ' Each call builds a fresh ModelState carrying the same address and account, so all four
        ' keys act on one pair. It returns the ModelState so outputs can be read.
        Dim send = Function(key As String) As ModelState
                       Dim ms As New ModelState(key)
                       ms.HashTable("AddressGUID") = address
                       ms.HashTable("BillingAccountGUID") = account
                       WinServiceController.TransferControl(ms, True, False)
                       Return ms
                   End Function

        ' After the assignment, COUNTASSIGNED reports 1 under AddressCount. After the removal it
        ' reports 0, while the address row itself still exists until CLEANUP.
        send("Address.INSERT.ASSIGNTOACCOUNT")
        Assert.Equal(1, send("Address.LIST.COUNTASSIGNED").HashTable("AddressCount"))
        send("Address.DELETE.REMOVEFROMACCOUNT")
        Assert.Equal(0, send("Address.LIST.COUNTASSIGNED").HashTable("AddressCount"))
        ' An address that no account holds any more is cleaned up.
        send("Address.DELETE.CLEANUP")
        ' Execute returns the COUNT(*) scalar here. Zero shows that CLEANUP deleted the only
        ' address that was seeded.
        Assert.Equal(0, DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM Address"))
    End Sub

    <Fact>
    Public Sub GroupByFieldIsSelectedBareAndGrouped()
        ' Builds the command without running it: a select list from the field list, FROM with the
        ' table written as raw text, then a GROUP BY built from the same list.
        Dim bld = DAOFactory.CreateSqlServerDAOManager(m_db.ConnectionString).CreateCommandBuilder()
        ' Site_Name has no aggregate and Sets is COUNT. The GROUP BY built from this list is
        ' expected to hold only Site.Name.
        Dim fields As New List(Of ISelectField) From {SelectField.Create("Site.Name", "Site_Name", Nothing), SelectField.Create("Site.GUID", "Sets", SQLAggregateFunction.COUNT)}
        bld.AddSelectClauseWithFieldList(fields)
        bld.AddFromClause()
        bld.AddRawSQLText("Site")
        bld.AddGroupByClauseWithFieldList(fields)

        Dim sql As String = bld.BuildDbCommand().CommandText
        ' The grouping marker must not reach the SQL text as a GROUPBY( call.
        Assert.DoesNotContain("GROUPBY(", sql)
        ' Expected shape: SELECT Site.Name AS Site_Name, COUNT(Site.GUID) AS Sets FROM Site GROUP
        ' BY (Site.Name). The \s patterns let spacing vary, but the clause order is fixed.
        Assert.Matches("SELECT\s+Site\.Name AS Site_Name\s*,\s*COUNT\(Site\.GUID\)\s*AS Sets\s+FROM\s+Site\s+GROUP BY\s+\(Site\.Name\)", sql)
    End Sub

    <Fact>
    Public Sub DropdownOfATableNamedWithSpacesQuotesTheName()
        ' A table name containing a space fails to parse unless the built SELECT quotes it.
        DaoTestDatabase.Execute(m_db.ConnectionString, "CREATE TABLE [Switch Cards] (GUID uniqueidentifier, Card_Name nvarchar(50))")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO [Switch Cards] VALUES (NEWID(), 'Line card')")
        Dim bld = DAOFactory.CreateSqlServerDAOManager(m_db.ConnectionString).CreateCommandBuilder()
        DropDowns.BuildGenericDropdownSelectSql(bld, "GUID", {"Card_Name"}, "Switch Cards")

        ' Execute returns the first column of the first row, the seeded GUID, so the dropdown
        ' query ran and read the table.
        Assert.IsType(Of Guid)(DaoTestDatabase.Execute(m_db.ConnectionString, bld.BuildDbCommand().CommandText))
    End Sub

End Class
