' Exercises the order work flow keys against a seeded Install work flow. The single-order repair
' adds the work center stops an order lacks, and the custom-order load builds a WorkFlow model
' that StandardActions.SaveWorkFlow writes back. A third test checks that a trouble order is
' reported as one. Each test first calls SeedOrder, which wipes and refills every table involved,
' so no test depends on rows left by another. Results are checked with row counts and single-value
' queries keyed on the fixed OrderGuid.
Imports Unique.Framework.Orders.CustomBO.WorkFlow.Model
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The order work flow jobs through the data layer's keys: the work flow repair adds what an order
''' lacks of its work flow, the custom-order work flow loads and saves it, and a stored trouble is
''' known as a trouble.
''' </summary>
Public Class OrderWorkFlowJobTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    Private Shared ReadOnly OrderGuid As New Guid("e2000000-0000-4000-8000-0000000000a1")
    Private Shared ReadOnly TroubleGuid As New Guid("e2000000-0000-4000-8000-0000000000a2")
    Private Shared ReadOnly FlowGuid As New Guid("e2000000-0000-4000-8000-0000000000b1")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Work_Order_Main", "WorkFlowMain", "WorkFlowTimeFrame", "WorkFlowWorkCenterAssociation", "WorkFlowCustomField", "WorkFlowFieldAssociation", "WorkFlowComponentAssociation",
                        "WorkCenter", "WorkOrderWorkCenterAssoc", "WorkOrderField", "WorkOrderFieldPosition")
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    ''' <summary>A work flow of two time frames (Intake; Install with a field and a component); the order has only its Intake.</summary>
    Private Sub SeedOrder()
        ' Child rows are deleted before the rows they point to (positions and fields before
        ' orders, associations before work centers and work flows), so the fixed GUIDs can be
        ' inserted again.
        Run("DELETE FROM WorkOrderFieldPosition; DELETE FROM WorkOrderField; DELETE FROM WorkOrderWorkCenterAssoc; DELETE FROM WorkFlowComponentAssociation; DELETE FROM WorkFlowFieldAssociation; DELETE FROM WorkFlowCustomField; DELETE FROM WorkFlowWorkCenterAssociation; DELETE FROM WorkFlowTimeFrame; DELETE FROM WorkCenter; DELETE FROM Work_Order_Main; DELETE FROM WorkFlowMain")
        Run("INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow) VALUES ('" & FlowGuid.ToString & "', 'Install', 0, 0)")
        ' The regular order uses the Install work flow; the trouble order below has
        ' IsTroubleTicket = 1 and no work flow.
        Run("INSERT INTO Work_Order_Main (GUID, SiteGUID, Order_Number, Current_Status, IsTroubleTicket, WorkFlowGUID) VALUES ('" & OrderGuid.ToString & "', NEWID(), 'WO-1', 0, 0, '" & FlowGuid.ToString & "')")
        Run("INSERT INTO Work_Order_Main (GUID, SiteGUID, Order_Number, Current_Status, IsTroubleTicket) VALUES ('" & TroubleGuid.ToString & "', NEWID(), 'TT-1', 0, 1)")
        Run("INSERT INTO WorkCenter (GUID, Work_Center_Name) VALUES ('e2000000-0000-4000-8000-000000000001', 'Intake'), ('e2000000-0000-4000-8000-000000000002', 'Install')")
        Run("INSERT INTO WorkFlowTimeFrame (GUID, WorkFlowGUID, Time_Frame) VALUES (NEWID(), '" & FlowGuid.ToString & "', 1), (NEWID(), '" & FlowGuid.ToString & "', 2)")
        ' Intake (…21) is the stop of time frame 1 and Install (…22) the stop of time frame 2;
        ' each is first in its frame and neither is optional.
        Run("INSERT INTO WorkFlowWorkCenterAssociation (GUID, WorkFlowGUID, Time_Frame, WorkCenterGUID, PositionInTimeFrame, Optional_Stop) VALUES ('e2000000-0000-4000-8000-000000000021', '" & FlowGuid.ToString & "', 1, 'e2000000-0000-4000-8000-000000000001', 0, 0), ('e2000000-0000-4000-8000-000000000022', '" & FlowGuid.ToString & "', 2, 'e2000000-0000-4000-8000-000000000002', 0, 0)")
        Run("INSERT INTO WorkFlowCustomField (GUID, Field_Name, Field_Type) VALUES ('e2000000-0000-4000-8000-000000000031', 'Jack Number', 1)")
        ' Install's stop gets one required custom field, Jack Number, at position 1 and one
        ' required data component at position 2.
        Run("INSERT INTO WorkFlowFieldAssociation (GUID, WorkFlowWorkCenterAssocGUID, WorkFlowCustomFieldGUID, Required, Position) VALUES (NEWID(), 'e2000000-0000-4000-8000-000000000022', 'e2000000-0000-4000-8000-000000000031', 1, 1)")
        Run("INSERT INTO WorkFlowComponentAssociation (GUID, WorkFlowWorkCenterAssocGUID, Data_Component, Required, Position) VALUES (NEWID(), 'e2000000-0000-4000-8000-000000000022', 0, 1, 2)")
        ' The order gets only the Intake stop, so Install, with its field and its component, is
        ' what the repair has to add.
        Run("INSERT INTO WorkOrderWorkCenterAssoc (GUID, OrderGUID, Time_Frame, WorkCenterGUID, Current_Status, PositionInTimeFrame, IsRequiredInWorkFlow) VALUES (NEWID(), '" & OrderGuid.ToString & "', 1, 'e2000000-0000-4000-8000-000000000001', 0, 0, 1)")
    End Sub

    Private Function Count(table As String) As Integer
        ' Counts only the rows whose OrderGUID is the seeded order, so it works only on the
        ' per-order tables.
        Return CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM " & table & " WHERE OrderGUID = '" & OrderGuid.ToString & "'"))
    End Function

    <Fact>
    Public Sub RepairAddsTheMissingWorkCenterAndItsFieldsOnce()
        SeedOrder()
        Dim ms As New ModelState("WorkOrderMain.UPDATE.UPDATEWORKFLOWSINGLE")
        ms.HashTable("WorkOrderGUID") = OrderGuid

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.True(CBool(ms.HashTable("RecordUpdated")))
        ' After the repair there are two stops, the seeded Intake plus the added Install; the two
        ' field rows and two position rows match Install's one field and one component.
        Assert.Equal(2, Count("WorkOrderWorkCenterAssoc"))
        Assert.Equal(2, Count("WorkOrderField"))
        Assert.Equal(2, Count("WorkOrderFieldPosition"))

        Dim again As New ModelState("WorkOrderMain.UPDATE.UPDATEWORKFLOWSINGLE")
        again.HashTable("WorkOrderGUID") = OrderGuid
        WinServiceController.TransferControl(again, True, False)
        ' A second repair finds nothing missing and reports RecordUpdated as False, so the
        ' additions happen only once.
        Assert.False(CBool(again.HashTable("RecordUpdated")))
    End Sub

    <Fact>
    Public Sub LoadedWorkFlowSavesItsFieldValueAndActiveWorkCenter()
        SeedOrder()
        Dim repair As New ModelState("WorkOrderMain.UPDATE.UPDATEWORKFLOWSINGLE")
        repair.HashTable("WorkOrderGUID") = OrderGuid
        ' The repair runs first so that the loaded model has a work center in both time frames.
        WinServiceController.TransferControl(repair, True, False)

        Dim load As New ModelState("WorkOrderMain.LIST.CustomBOLoadWorkFlow")
        load.HashTable("GUID") = OrderGuid
        WinServiceController.TransferControl(load, True, False)
        Assert.Null(load.Exception)
        Dim flow = New WorkFlowModelHelper(load).WorkFlow
        Assert.Equal(2, flow.TimeFrameList.Count)
        ' Intake, the only stop the order started with, must be the active one after loading.
        Assert.True(flow.TimeFrameList(0).WorkCenterList(0).IsActive())
        Dim install = flow.TimeFrameList(1).WorkCenterList(0)
        Assert.Equal("Install", install.Name)
        install.FieldList.Single(Function(f) f.Caption = "Jack Number").Value = "J-12"
        ' Filling Jack Number and activating Install are what the save must persist, as the field
        ' value and as the order's current time frame.
        install.Activate()

        ' Saved as a user of the Install work center (the key passes the signed-in user's work centers).
        Dim save As New WorkFlowModelHelper(New ModelState("WorkOrderMain.LIST.CustomBOSaveWorkFlow"))
        save.ModelState.HashTable("GUID") = OrderGuid
        save.WorkFlow = flow
        ' Only the Install work center's GUID is allowed, matching the stop whose field was
        ' changed.
        save.HsAllowedWorkCenters = New HashSet(Of Guid) From {New Guid("e2000000-0000-4000-8000-000000000002")}
        Unique.Framework.Orders.CustomBO.StandardActions.SaveWorkFlow(save)

        Assert.Equal("J-12", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Value FROM WorkOrderField WHERE Standard_Field_Name = 'Jack Number'"))
        ' Current_Time_Frame must follow the activated Install stop, which sits in time frame 2.
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Current_Time_Frame FROM Work_Order_Main WHERE GUID = '" & OrderGuid.ToString & "'")))
    End Sub

    <Fact>
    Public Sub StoredTroubleIsATrouble()
        SeedOrder()
        Dim ms As New ModelState("WorkOrderMain.SELECT.CustomBOOrder")
        ms.HashTable("GUID") = TroubleGuid

        ' TroubleGuid was stored with IsTroubleTicket = 1, and the model is built on a state that
        ' holds only that GUID.
        Assert.True(New OrderMainLoadModel(ms).IsTrouble)
    End Sub

End Class
