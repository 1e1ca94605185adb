' Checks the FrameworkOrder.SELECT handler: a Work_Order_Main row comes back with its work center
' and field rows as one Order. Its fields are labelled through FieldCustomization, required-field
' checks skip optional fields, and another FrameworkOrder key throws. The constructor clears and
' reseeds before each test: order WO-7, one work center, three field rows (one deleted) and one
' customization renaming Contact_Name. SelectOrder sends the fixed GUID and casts the BTO entry to
' Order.
Imports Unique.Framework.Orders.Data.BoundBO
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' FrameworkOrder.SELECT through the data layer's dispatch: the order named under "GUID" comes back
''' under "BTO" as one bound object, its fields named by the field customizations; any other key of
''' FrameworkOrder is refused.
''' </summary>
Public Class FrameworkOrderTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Fixed and shared, so the seed and SelectOrder name the same order.
    ''' </summary>
    Private Shared ReadOnly OrderGuid As New Guid("e3000000-0000-4000-8000-0000000000a1")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Work_Order_Main", "WorkOrderWorkCenterAssoc", "WorkOrderField", "WorkOrderRelatedRecords")
        ' Rows that name an order are deleted before Work_Order_Main, and this runs before every
        ' test, so each test starts from the same rows.
        Run("DELETE FROM WorkOrderField; DELETE FROM WorkOrderWorkCenterAssoc; DELETE FROM Work_Order_Main; DELETE FROM FieldCustomization")
        Run("INSERT INTO Work_Order_Main (GUID, SiteGUID, Order_Number, Current_Status, IsTroubleTicket) VALUES ('" & OrderGuid.ToString & "', NEWID(), 'WO-7', 0, 0)")
        Run("INSERT INTO WorkOrderWorkCenterAssoc (GUID, OrderGUID, Time_Frame, WorkCenterGUID, Current_Status, PositionInTimeFrame) VALUES (NEWID(), '" & OrderGuid.ToString & "', 1, NEWID(), 0, 0)")
        ' Contact_Name is required and has a value, Contact_Phone is optional and empty, and
        ' Due_Date is marked deleted.
        Run("INSERT INTO WorkOrderField (GUID, OrderGUID, Table_Name, Standard_Field_Name, Value, IsOptional, Deleted) VALUES " &
            "(NEWID(), '" & OrderGuid.ToString & "', 'Work_Order_Main', 'Contact_Name', 'Pat', 0, 0), " &
            "(NEWID(), '" & OrderGuid.ToString & "', 'Work_Order_Main', 'Contact_Phone', NULL, 1, 0), " &
            "(NEWID(), '" & OrderGuid.ToString & "', 'Work_Order_Main', 'Due_Date', NULL, 0, 1)")
        ' Gives Contact_Name the label Requester.
        Run("INSERT INTO FieldCustomization (GUID, Table_Name, Original_Field_Name, Custom_Field_Name) VALUES (NEWID(), 'Work_Order_Main', 'Contact_Name', 'Requester')")
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    Private Shared Function SelectOrder() As Order
        Dim ms As New ModelState("FrameworkOrder.SELECT")
        ms.HashTable("GUID") = OrderGuid
        WinServiceController.TransferControl(ms, True, False)
        Return DirectCast(ms.HashTable("BTO"), Order)
    End Function

    <Fact>
    Public Sub SelectLoadsTheOrderWithItsRowsAndCustomizedFieldNames()
        Dim order As Order = SelectOrder()

        Assert.Equal("WO-7", order.Main.OrderNumber)
        Assert.Single(order.WorkCenters)
        ' The deleted field stays out; Contact_Name is shown under its customized name.
        Assert.Equal({"Requester", "Contact_Phone"}, order.Fields.Select(Function(f) f.Label).ToArray())
        ' Fields(0) is the Contact_Name row, listed under Requester.
        Assert.Equal("Pat", order.Fields(0).Value)
    End Sub

    <Fact>
    Public Sub OnlyAFieldThatIsNotOptionalNeedsAValue()
        Dim order As Order = SelectOrder()
        ' Passes although Contact_Phone is empty, because only fields not marked optional need a
        ' value.
        Assert.True(order.AllRequiredFieldsHaveValue(False))

        ' Clearing Requester's value leaves a required field empty.
        order.Fields(0).Value = Nothing
        Assert.False(order.Validate(False))
        ' With True, the check throws instead of returning False, and the message names the field
        ' by its customized label.
        Dim ex = Assert.Throws(Of UniqueException)(Sub() order.AllRequiredFieldsHaveValue(True))
        Assert.Contains("Requester", ex.Message)
    End Sub

    <Fact>
    Public Sub AnotherKeyIsRefused()
        ' LIST is a FrameworkOrder key other than SELECT, so TransferControl itself is expected to
        ' throw.
        Dim ms As New ModelState("FrameworkOrder.LIST")
        Assert.Throws(Of Unique.CoreBase.Exceptions.InvalidActionKeyException)(Sub() WinServiceController.TransferControl(ms, True, False))
    End Sub
End Class
