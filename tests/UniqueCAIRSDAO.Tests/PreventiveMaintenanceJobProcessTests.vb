' Seeds one preventive maintenance job with its schedule, order template, work flow and two
' associated records. It then runs the WindowService.ManagePreventiveMaintenanceJobs key twice
' through WinServiceController.TransferControl and reads the results back with SQL. The
' constructor points the core manager at the process-wide memory and creates every table the
' service is expected to touch, so a run on the fixture's database finds the rows seeded here. The
' first run must report a return value of 1 and write the orders, logs and links. The second run,
' on the same day, must report 0.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The preventive maintenance job service process through its service key: a due job makes an order
''' from its template for each associated record, built from the work flow and logged, once a day.
''' </summary>
Public Class PreventiveMaintenanceJobProcessTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The fixture's database is shared by every test of the class; the class holds one test, so
    ''' the counts below see only the rows it seeds.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' JobGuid ties the job to its schedule, order template and both associations. FlowGuid ties
    ''' the template to the work flow, its time frame and its work center.
    ''' </summary>
    Private Const JobGuid As String = "e2000000-0000-4000-8000-000000000101"
    Private Const FlowGuid As String = "e2000000-0000-4000-8000-0000000000b1"

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Set in the constructor, so the dispatch in the test finds a core manager whose Memory is
        ' the WinMemoryGroup instance.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "PreventiveMaintenanceJobMain", "tblPreventiveMaintenanceJobSchedule", "PreventiveMaintenanceOrderTemplate", "tblPreventiveMaintenanceJobEmail",
                        "tblPreventiveMaintenanceJobProcessMain", "PreventiveMaintenanceJobProcessRecordLog", "PreventiveMaintenanceJobProcessEmailLog",
                        "PreventiveMaintenanceJobSetDeviceAssoc", "PreventiveMaintenanceJobCircuitAssoc", "PreventiveMaintenanceJobSubscriberAssoc", "PreventiveMaintenanceJobAccountAssoc",
                        "PreventiveMaintenanceJobCellPhoneAssoc", "PreventiveMaintenanceJobAuthCodeAssoc", "PreventiveMaintenanceJobGeneralTaskAssoc", "PreventiveMaintenanceJobLandRadioAssoc",
                        "PreventiveMaintenanceJobAS5300Assoc", "PreventiveMaintenanceJobCiscoAssoc", "PreventiveMaintenanceJobHardwareAssoc", "PreventiveMaintenanceJobStandardSetDeviceAssoc",
                        "PreventiveMaintenanceJobBulkImportProjectAssoc", "System_Action_Key_Definition", "AutoNumberSchema", "AutoNumberPeerAssociation", "BillingCyclePlan", "BilledAssignment",
                        "Work_Order_Main", "WorkFlowMain", "WorkFlowTimeFrame", "WorkFlowWorkCenterAssociation", "WorkFlowCustomField", "WorkFlowFieldAssociation", "WorkFlowComponentAssociation",
                        "WorkOrderWorkCenterAssoc", "WorkOrderField", "WorkOrderFieldPosition", "WorkOrderRelatedRecords")
    End Sub

    ''' <summary>
    ''' Run and Scalar call the same Execute. Run discards the result, and Scalar keeps it for the
    ''' COUNT and single-column queries below.
    ''' </summary>
    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub DueJobMakesAnOrderPerAssociatedRecordOnceADay()
        Run("INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow) VALUES ('" & FlowGuid & "', 'Inspect', 0, 0)")
        ' Time frame 1 holds a single non-optional work center at position 0. The assertion on
        ' WorkOrderWorkCenterAssoc therefore expects one row per order, 2 for the 2 orders.
        Run("INSERT INTO WorkFlowWorkCenterAssociation (GUID, WorkFlowGUID, Time_Frame, WorkCenterGUID, PositionInTimeFrame, Optional_Stop) VALUES (NEWID(), '" & FlowGuid & "', 1, NEWID(), 0, 0)")
        Run("INSERT INTO WorkFlowTimeFrame (GUID, WorkFlowGUID, Time_Frame) VALUES (NEWID(), '" & FlowGuid & "', 1)")
        ' Start_Order_or_Trouble_For_Job is 1 and the email and notification flags are 0, so the
        ' run is expected only to make orders, and no email log is checked.
        Run("INSERT INTO PreventiveMaintenanceJobMain (GUID, PreventiveMaintenanceJobTypeGUID, Wait_for_Order_to_Close, Preventive_Maintenance_Job_Name, Preventive_Maintenance_Job_Description, Start_Order_or_Trouble_For_Job, Send_Email_For_Job, Show_Notification_For_Job) VALUES ('" & JobGuid & "', NEWID(), 0, 'Battery check', 'Check the batteries', 1, 0, 0)")
        ' The initial start date, 2024-01-01, lies before any day the test runs on. Together with
        ' these schedule values, the job is expected to be due on the day of the run.
        Run("INSERT INTO tblPreventiveMaintenanceJobSchedule (GUID, PreventiveMaintenanceJobMainGUID, Scheduled_Month, Scheduled_Start_Time, Scheduled_Day_of_Week, Scheduled_Week_of_Month, Recurrence_Skip_Count, Initial_Start_Date) VALUES (NEWID(), '" & JobGuid & "', 0, '', 7, 6, 0, '2024-01-01')")
        ' Days_to_Due_Date of 7 gives each order a due date, which the Due_Date IS NOT NULL check
        ' reads. The contact name 'Facilities' marks the orders made from this template.
        Run("INSERT INTO PreventiveMaintenanceOrderTemplate (GUID, PreventiveMaintenanceJobMainGUID, WorkFlowGUID, SiteGUID, Days_to_Due_Date, Contact_Name) VALUES (NEWID(), '" & JobGuid & "', '" & FlowGuid & "', NEWID(), 7, 'Facilities')")
        ' One circuit and one hardware association make the two orders the counts below expect:
        ' each association yields one order, one record log entry, one related record and one work
        ' center row.
        Run("INSERT INTO PreventiveMaintenanceJobCircuitAssoc (GUID, CircuitGUID, PreventiveMaintenanceJobGUID) VALUES (NEWID(), NEWID(), '" & JobGuid & "')")
        Run("INSERT INTO PreventiveMaintenanceJobHardwareAssoc (GUID, HardwareGuid, PreventiveMaintenanceJobGUID) VALUES (NEWID(), NEWID(), '" & JobGuid & "')")

        Dim ms As New ModelState("WindowService.ManagePreventiveMaintenanceJobs")
        WinServiceController.TransferControl(ms, True, False)

        ' A handler failure would be captured in ms.Exception, so this check comes before the
        ' counts.
        Assert.Null(ms.Exception)
        Assert.Equal(1, CInt(ms.HashTable("ReturnValue")))
        ' 2 orders, one per associated record, each carrying the template's contact name and a due
        ' date.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Work_Order_Main WHERE Contact_Name = 'Facilities' AND Due_Date IS NOT NULL")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM PreventiveMaintenanceJobProcessRecordLog")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM WorkOrderRelatedRecords")))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM WorkOrderWorkCenterAssoc WHERE Current_Status = 0")))
        ' The query returns a single value, so the run is expected to leave exactly one process
        ' row, with status 1.
        Assert.Equal(1, CInt(Scalar("SELECT Preventive_Maintenance_Job_Status FROM tblPreventiveMaintenanceJobProcessMain")))

        ' A fresh ModelState for the second run, so no HashTable entry from the first run is read
        ' again. A ReturnValue of 0 marks that the job is not processed twice on one day.
        Dim again As New ModelState("WindowService.ManagePreventiveMaintenanceJobs")
        WinServiceController.TransferControl(again, True, False)
        Assert.Equal(0, CInt(again.HashTable("ReturnValue")))
    End Sub

End Class
