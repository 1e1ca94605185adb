' Covers three lists: a call-type list whose order-by text must name Call_Type, and a
' stored-procedure list of directory numbers that had no calls. It also checks the
' default-constraint metadata the schema builder writes on table columns. The constructor and
' Dispose reset the cached session and install the core manager the same way as the other list
' classes. Only the first two tests dispatch keys; the third builds table definitions into an
' in-memory DataSet and never touches the database.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Residual list mends: a list sorted on the column its view has, a list from a stored procedure
''' (called by its name with a trailing blank, its query naming each joined column with its table),
''' and a table default that the column's type can hold.
''' </summary>
Public Class ListResidualKeyTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Clears any cached privilege session before this instance sets up its core manager and
        ' tables.
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CallRecord", "PortalCallsByCallType", "SetMain", "OrgData", "OrgTCOAssoc", "SetButton", "DirectoryLine", "NumberPlanListing", "BilledAssignment", "BilledAssignmentSetMainAssoc")
    End Sub

    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    <Fact>
    Public Sub PortalCallsByCallTypeListsByCallType()
        ' No rows are seeded. The test needs only the order-by text left in OrderByClause and a
        ' non-null DataSet.
        Dim ms As New ModelState("PortalCallsByCallType.LIST")
        WinServiceController.TransferControl(ms, True, False)
        Assert.Contains("Call_Type", CStr(ms.HashTable("OrderByClause")))
        Assert.NotNull(ms.HashTable("DataSet"))
    End Sub

    <Fact>
    Public Sub NumbersWithoutCallsListTheTcosNumbersThatHadNoCalls()
        Dim sp As New Unique.CAIRS.Common.Schema.StoredProcedure.TCONumberWithoutCall
        ' Drops the procedure if one of that name exists, so the create below can run on every
        ' test run. OBJECT_ID with 'P' matches only a stored procedure.
        DaoTestDatabase.Execute(m_db.ConnectionString, "IF OBJECT_ID('TCONumberWithoutCall', 'P') IS NOT NULL " & sp.GetDeleteStoredProcedureCommand())
        ' Creates the procedure from the schema's own text, so the test runs the same body the
        ' handler calls.
        DaoTestDatabase.Execute(m_db.ConnectionString, sp.GetStoredProcedureText())
        ' The inserts below chain number 4100 to the TCO: the org is tied to tco, the set is in
        ' the org, the button is on the set, and a directory line joins the button to the number.
        Dim tco As Guid = Guid.NewGuid, org As Guid = Guid.NewGuid, setGuid As Guid = Guid.NewGuid, button As Guid = Guid.NewGuid, number As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO OrgData (GUID, Organization_Name) VALUES ('" & org.ToString & "', 'Ops')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO OrgTCOAssoc (GUID, OrgGUID, TCOGUID) VALUES (NEWID(), '" & org.ToString & "', '" & tco.ToString & "')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SetMain (GUID, OrganizationGUID) VALUES ('" & setGuid.ToString & "', '" & org.ToString & "')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SetButton (GUID, SetGUID) VALUES ('" & button.ToString & "', '" & setGuid.ToString & "')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number) VALUES ('" & number.ToString & "', NEWID(), '4100')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO DirectoryLine (GUID, SetButtonGUID, NumberPlanListingGUID) VALUES (NEWID(), '" & button.ToString & "', '" & number.ToString & "')")

        Dim ms As New ModelState("SPBillingNumbersWithoutCalls.LIST")
        ms.HashTable("TCOGUID") = tco
        ' With no CallRecord rows seeded and this flag set True, 4100 is expected as the only
        ' number returned.
        ms.HashTable("IncludeNeverCalledNumbers") = True
        WinServiceController.TransferControl(ms, True, False)
        Assert.Equal({"4100"}, DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Directory_Number"))).ToArray)
    End Sub

    <Fact>
    Public Sub ATableDefaultIsWrittenOnlyWhereTheColumnsTypeHoldsIt()
        Dim ds As New DataSet
        ' Builds every table definition into the DataSet without a database connection.
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        Dim run As DataTable = ds.Tables("BillingPeriodRun")
        ' A column counts as having a default when its ExtendedProperties contain the key named by
        ' ColumnDefaultConstraintProperties.Default. A misspelt column name makes Columns(c)
        ' return Nothing and this lookup throw.
        Dim hasDefault = Function(t As DataTable, c As String) t.Columns(c).ExtendedProperties.Contains(ADOMod.ColumnDefaultConstraintProperties.Default.ToString())
        ' Creation_Date and Priority_Number keep their defaults; the other columns checked here
        ' must have none.
        Assert.True(hasDefault(run, "Creation_Date"))
        Assert.False(hasDefault(run, "VendorInvoiceGUID"))
        Assert.False(hasDefault(run, "Bill_To_Default_Account"))
        Assert.False(hasDefault(run, "Billing_Run_Misc_1"))
        Assert.False(hasDefault(ds.Tables(Unique.CAIRS.Common.Schema.GeneralTaskMain.TblName), "SiteGUID"))
        Assert.True(hasDefault(ds.Tables(Unique.CAIRS.Common.Schema.GeneralTaskMain.TblName), "Priority_Number"))
    End Sub
End Class
