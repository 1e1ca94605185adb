' Checks that assigning a component to a work order records a relation row, and that dropping it
' removes that row; both go through the service controller. The assign request carries the order
' GUID, the component's record GUID and the component name 'Subscribers'. The test then reads
' WorkOrderRelatedRecords directly. The drop request sends the same two GUIDs, and afterwards no
' row for the order may remain.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Assigning a component to a work order (WorkOrder.INSERT.ASSIGNCOMPONENT) writes a
''' WorkOrderRelatedRecords row by its columns (OrderGUID, RecordGUID, ComponentType), and
''' WorkOrder.DELETE.DROPCOMPONENT removes that row again.
''' </summary>
Public Class WorkOrderComponentAssignTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "System_Action_Key_Definition", "Work_Order_Main", "WorkOrderRelatedRecords", "BilledAssignmentSubscriberAssoc")
    End Sub

    <Fact>
    Public Sub TheAssignedComponentIsRelatedToTheOrderAndDroppedAgain()
        Dim order As Guid = Guid.NewGuid, subscriber As Guid = Guid.NewGuid
        Dim assign As New ModelState("WorkOrder.INSERT.ASSIGNCOMPONENT")
        assign.HashTable("WorkOrderGUID") = order
        assign.HashTable("ComponentRecordGUID") = subscriber
        assign.HashTable("Component") = "Subscribers"

        WinServiceController.TransferControl(assign, True, False)

        Assert.Null(assign.Exception)
        ' The stored byte must equal the Subscriber member of componentType, so the name
        ' 'Subscribers' is expected to be translated into that enum value.
        Assert.Equal(CByte(Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Subscriber),
                     CByte(DaoTestDatabase.Execute(m_db.ConnectionString, $"SELECT ComponentType FROM WorkOrderRelatedRecords WHERE OrderGUID = '{order}' AND RecordGUID = '{subscriber}'")))

        Dim drop As New ModelState("WorkOrder.DELETE.DROPCOMPONENT")
        drop.HashTable("WorkOrderGUID") = order
        drop.HashTable("ComponentRecordGUID") = subscriber
        WinServiceController.TransferControl(drop, True, False)

        Assert.Null(drop.Exception)
        ' The count is taken by order alone, so any leftover row for this order fails the test,
        ' not only the dropped one.
        Assert.Equal(0, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, $"SELECT COUNT(*) FROM WorkOrderRelatedRecords WHERE OrderGUID = '{order}'")))
    End Sub
End Class
