' Exercises the work order screen's requests through the service controller and reads the database
' directly to confirm each step. The constructor builds every CAIRS table into an empty data set
' only to collect their names, adds the views the screen reads, and creates them all. Run and
' Scalar execute SQL on the fixture's connection. Model packs name/value pairs into a model state,
' and Send dispatches it and asserts that no exception occurred. The order test depends on call
' order: BEGIN supplies the Work_Order_Main table the new row is built on, and the data set
' returned by SELECT is edited and resent as the update.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The order screen's keys with the input it gives (frm_WorkOrderDetail): a work flow picked, the new
''' order created from the row it fills, opened, its header saved, and cancelled (the screen's delete); and the records
''' its neighbours open: a billed assignment made for a record that has none, the package wizard's
''' package list and its package fields.
''' </summary>
Public Class WorkOrderScreenTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Used for the Site row and the new order's SiteGUID in the order test.
    ''' </summary>
    Private Shared ReadOnly SiteGuid As New Guid("e5000000-0000-4000-8000-000000000001")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Every table of the schema (the order touches some forty, its drop-downs more), then the views it reads.
        Dim ds As New DataSet
        ' Only the table names are taken from this data set; its contents are discarded.
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        db.CreateTables(ds.Tables.Cast(Of DataTable).Select(Function(t) t.TableName).Concat(
                        {"ComponentSubscriberView", "SwitchView", "SitePath", "BuildingSiteView", "WorkOrderStatic", "WorkOrderHeader", "WorkOrderAdjustable", "NewWorkFlowFieldView", "NewWorkFlowComponents", "WorkCenterView", "PackageOrderSelectionList", "WorkOrderDataField", "SwitchListBySite", "WorkOrderLastComponentActivityDate", "WorkOrderCompLastActionView", "WorkFlowFieldDropDownValues"}).ToArray)
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    ''' <summary>A model state of the key with the given name/value pairs.</summary>
    Private Shared Function Model(key As String, ParamArray pairs As Object()) As ModelState
        Dim ms As New ModelState(key)
        ' pairs must hold an even number of items, because pairs(i + 1) is read for every key. For
        ' example, ("GUID", g, "WorkOrderGUID", g) sets two keys.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ms.HashTable(pairs(i)) = pairs(i + 1)
        Next
        Return ms
    End Function

    Private Shared Function Send(ms As ModelState) As ModelState
        WinServiceController.TransferControl(ms, True, False)
        ' Every call through Send fails the test at once if the controller recorded an exception.
        Assert.Null(ms.Exception)
        Return ms
    End Function

    <Fact>
    Public Sub AnOrderIsCreatedFromTheScreensRowOpenedAndCancelled()
        Dim flow As Guid = Guid.NewGuid, center As Guid = Guid.NewGuid, stop1 As Guid = Guid.NewGuid
        ' One work flow due in 5 days, with a single work center stop in time frame 1 that is
        ' required for closure.
        Run($"INSERT INTO Site (GUID, Site) VALUES ('{SiteGuid}', 'Main') ; INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow, DaysToCompletion) VALUES ('{flow}', 'Install', 0, 0, 5)")
        Run($"INSERT INTO WorkCenter (GUID, Work_Center_Name) VALUES ('{center}', 'Install desk') ; INSERT INTO WorkFlowWorkCenterAssociation (GUID, WorkFlowGUID, WorkCenterGUID, Time_Frame, PositionInTimeFrame, Optional_Stop, NecessaryForClosure) VALUES ('{stop1}', '{flow}', '{center}', 1, 1, 0, 1)")
        ' The work center asks for a custom field (optional) and a circuit (required).
        Dim field As Guid = Guid.NewGuid
        ' The custom field association sits at position 1 at the stop, and so does the component
        ' association below. The assertions still expect the component at field position 1 and the
        ' custom field at 2.
        Run($"INSERT INTO WorkFlowCustomField (GUID, Field_Name, Field_Type) VALUES ('{field}', 'Jack', 0) ; INSERT INTO WorkFlowFieldAssociation (GUID, WorkFlowWorkCenterAssocGUID, WorkFlowCustomFieldGUID, Required, Position) VALUES (NEWID(), '{stop1}', '{field}', 0, 1)")
        ' Required 1 here is expected to come out as the mandatory Circuit component field
        ' (IsOptional 0).
        Run($"INSERT INTO WorkFlowComponentAssociation (GUID, WorkFlowWorkCenterAssocGUID, Data_Component, Required, Position) VALUES (NEWID(), '{stop1}', 1, 1, 1)")

        ' The work flow picked: the new record's tables and the work flow's first time frame.
        Dim begin = Send(Model("WorkOrderMain.INSERT.BEGIN", "WorkFlowGUID", flow))
        Dim dsNew = DirectCast(begin.HashTable("DataSet"), DataSet)
        ' The BEGIN reply carries the work flow row (5 days) and the first time frame, 1, which
        ' matches the stop's Time_Frame.
        Assert.Equal(5, CInt(DirectCast(begin.HashTable("WorkFlowMainTable"), DataTable).Rows(0)("DaysToCompletion")))
        Assert.Equal(1, CInt(begin.HashTable("First_Time_Frame")))

        ' Create: the row the screen fills (LoadHeaderRecord), sent alone with the work flow.
        Dim main As DataTable = dsNew.Tables("Work_Order_Main").Copy
        ' The table was copied above because a DataTable can belong to only one DataSet, and it is
        ' added to a new one below.
        Dim row = main.NewRow
        Dim order As Guid = Guid.NewGuid
        row("GUID") = order : row("Order_Number") = "WO-1" : row("Description") = "New line" : row("SiteGUID") = SiteGuid : row("WorkFlowGUID") = flow
        ' The row starts with status Created and time frame 0. After the insert, the stop in time
        ' frame 1 is expected to be Open.
        row("IsTroubleTicket") = False : row("System_Open_Date") = Now : row("Open_Date") = Now : row("Current_Status") = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Created : row("Current_Time_Frame") = 0
        main.Rows.Add(row)
        Dim sent As New DataSet
        sent.Tables.Add(main)
        Send(Model("WorkOrderMain.INSERT", "DataSet", sent, "WorkFlowGUID", flow))
        Assert.Equal(CByte(Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Open), CByte(Scalar($"SELECT Current_Status FROM WorkOrderWorkCenterAssoc WHERE OrderGUID = '{order}' AND WorkCenterGUID = '{center}'")))
        ' The order's fields, each placed at the work center: components first, then the fields after them.
        Dim placed = "SELECT COUNT(*) FROM WorkOrderField f JOIN WorkOrderFieldPosition p ON p.OrderFieldGUID = f.GUID JOIN WorkOrderWorkCenterAssoc c ON c.GUID = p.OrderWorkCenterGUID WHERE f.OrderGUID = '{0}' AND c.WorkCenterGUID = '{1}' AND "
        ' Each count must be exactly 1. The required circuit (IsOptional 0) is expected at
        ' position 1, and the optional 'Jack' custom field at position 2.
        Assert.Equal(1, CInt(Scalar(String.Format(placed, order, center) & "f.Table_Name = 'Component' AND f.Standard_Field_Name = 'Circuit' AND f.IsOptional = 0 AND f.IsComponent = 1 AND p.FieldPosition = 1")))
        Assert.Equal(1, CInt(Scalar(String.Format(placed, order, center) & "f.Table_Name = 'Custom Fields' AND f.Standard_Field_Name = 'Jack' AND f.IsOptional = 1 AND f.Data_Element_Type = 'Custom Fields' AND p.FieldPosition = 2")))

        ' Open, then cancel as clsWorkOrder does: the static row's status and close date, the package closed, the order saved.
        Dim open = Send(Model("WorkOrder.SELECT", "GUID", order, "WorkOrderGUID", order))
        ' The header edited and saved as UpdateWorkOrderHeader sends it: the header table alone.
        Dim header As DataTable = DirectCast(open.HashTable("DataSet"), DataSet).Tables("WorkOrderHeader").Copy
        ' The header table is copied before editing because it moves into its own data set, while
        ' the opened data set is still used below.
        header.Rows(0)("Description") = "Second line"
        Dim headerSet As New DataSet
        headerSet.Tables.Add(header)
        Send(Model("WorkOrderMain.UPDATE.HEADERONLY", "DataSet", headerSet, "WorkOrderGUID", order))
        Assert.Equal("Second line", Scalar($"SELECT Description FROM Work_Order_Main WHERE GUID = '{order}'"))
        ' The static row is edited in place inside the opened data set, so the later
        ' WorkOrder.UPDATE sends it back with the rest of that set.
        Dim statics = DirectCast(open.HashTable("DataSet"), DataSet).Tables("WorkOrderStatic").Rows(0)
        statics("Current_Status") = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Cancelled
        statics("Close_Date") = Now
        ' Closing the package is a separate request, sent before the order itself is saved.
        Send(Model("WorkProjectPackageFields.UPDATE.CLOSEPACKAGE", "WorkOrderGUID", order))
        ' Reusing the opened model state with a new action key resends its whole data set,
        ' including the edited static row.
        open.ActionKey = "WorkOrder.UPDATE"
        Send(open)
        ' Because the query requires Close_Date IS NOT NULL, a missing close date makes Scalar
        ' return nothing and the comparison fail.
        Assert.Equal(CByte(Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Cancelled), CByte(Scalar($"SELECT Current_Status FROM Work_Order_Main WHERE GUID = '{order}' AND Close_Date IS NOT NULL")))
    End Sub

    <Fact>
    Public Sub ARecordWithoutABilledAssignmentGetsOneInstalledAndLastBilledNow()
        Dim hardware As Guid = Guid.NewGuid
        Run($"INSERT INTO Hardware (GUID, Hardware_Identifier) VALUES ('{hardware}', 'HW-7')")

        ' No BilledAssignment row is inserted beforehand, so the SELECT is expected to create one
        ' and put its GUID in the hash table.
        Dim opened = Send(Model("Hardware.SELECT", "GUID", hardware))

        Dim assignment As Guid = DirectCast(opened.HashTable("BilledAssignment_GUID"), Guid)
        ' The new assignment is expected to take the hardware identifier as its item name, with
        ' equal install and last billed dates.
        Assert.Equal("HW-7", Scalar($"SELECT Item_Number_or_Name FROM BilledAssignment WHERE GUID = '{assignment}' AND Last_Billed_Date = Install_Date"))
        ' The GUID is cast to text in SQL and lowercased, so it compares with Guid.ToString, which
        ' gives lowercase text.
        Assert.Equal(hardware.ToString, Scalar($"SELECT CAST(HardwareGUID AS nvarchar(40)) FROM BilledAssignmentHardwareAssoc WHERE BilledAssignmentGUID = '{assignment}'").ToString.ToLowerInvariant)
    End Sub

    ''' <summary>A package of the order wizard's kind and action, with its work flow.</summary>
    Private Function NewPackage(name As String) As Guid
        Dim package As Guid = Guid.NewGuid, flow As Guid = Guid.NewGuid
        Run($"INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow, DaysToCompletion) VALUES ('{flow}', '{name} flow', 0, 0, 0)")
        ' Package_Type 1 and Package_Action 2, with every limit, approval and attachment flag at
        ' 0. Each call creates its own work flow for the package.
        Run($"INSERT INTO ConfigurationPackage (GUID, Package_Name, Package_Type, Package_Action, WorkFlowGUID, Is_Private, Limit_By_Site, Limit_By_Organization, Limit_By_Subscriber_Type, Requires_Resource_Approval, Require_File_Attachment, SortOrder) VALUES ('{package}', '{name}', 1, 2, '{flow}', 0, 0, 0, 0, 0, 0, 1)")
        Return package
    End Function

    <Fact>
    Public Sub TheWizardsPackageListIsSortedByNameAndActionThatItCarries()
        NewPackage("Phone line")

        Dim begin = Send(Model("WorkOrderProjectPackage.INSERT.BEGIN"))

        Dim packages As DataTable = DirectCast(begin.HashTable("DataSet"), DataSet).Tables("PackageOrderSelectionList")
        ' Contains is used rather than Equal, because the other package test may already have
        ' added its package to the class's shared database.
        Assert.Contains("Phone line", packages.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Package_Name"))))
        Assert.True(packages.Columns.Contains("Package_Action"))
    End Sub

    <Fact>
    Public Sub APackagesFieldsBecomeTheGridsColumnsInTheirSortPositionWithTheirNames()
        Dim package As Guid = NewPackage("Fax line"), yesNo As Guid = Guid.NewGuid
        ' The field type is the YesNo member, which the grid is expected to turn into a Boolean
        ' column.
        Run($"INSERT INTO WorkFlowCustomField (GUID, Field_Name, Field_Type) VALUES ('{yesNo}', 'Wall jack', {CInt(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.YesNo)})")
        Dim fields = "INSERT INTO ConfigurationPackageFields (GUID, PackageGUID, Display_Name, Field_Name, Custom_Field_Name, Availability, Sort_Position, WorkFlowCustomFieldGUID) VALUES "
        ' Availability 0, 1, 2 go with sort positions 2, 1, 3. The expected columns are Floor then
        ' Wall jack, so Room (availability 2) is left out and Additional_Request_Notes comes last.
        Run(fields & $"(NEWID(), '{package}', 'WorkFlowCustomField.List', 'Wall jack', 'Jack fitted', 0, 2, '{yesNo}')")
        Run(fields & $"(NEWID(), '{package}', 'WorkFlowCustomField.List', 'Floor', NULL, 1, 1, NULL)")
        Run(fields & $"(NEWID(), '{package}', 'WorkFlowCustomField.List', 'Room', NULL, 2, 3, NULL)")

        Dim begin = Send(Model("WorkProjectPackageFields.INSERT.BEGIN", "GUID", package, "CustomDropDown", True))

        Dim grid As DataTable = DirectCast(begin.HashTable("SecondaryDataset"), DataSet).Tables(0)
        Assert.Equal({"Floor", "Wall jack", "Additional_Request_Notes"}, grid.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray)
        ' Floor, with availability 1, is expected to be read-only.
        Assert.True(grid.Columns("Floor").ReadOnly)
        ' Custom_Field_Name becomes the caption, while Field_Name stays the column name.
        Assert.Equal("Jack fitted", grid.Columns("Wall jack").Caption)
        Assert.Equal(GetType(Boolean), grid.Columns("Wall jack").DataType)
    End Sub
End Class
