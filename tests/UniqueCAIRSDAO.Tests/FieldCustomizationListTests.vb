' Checks that a list request captions and limits a column as a FieldCustomization row says.
' NewSession runs before the class builds its tables and again at disposal. It drops the cached
' sign-in and the cached customizations, so the row this test inserts is read from this database
' and does not carry into the next class.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A list shows its columns as a FieldCustomization row names them (the row read by the table's
''' own column names).
''' </summary>
Public Class FieldCustomizationListTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Clears the same process memory group that is then handed to the core manager.
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Names what the sign-in and the work order list read; CreateTables acts once per fixture.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Work_Order_Main", "WorkOrderCategory", "UserLookup", "WorkCenter", "WorkOrderWorkCenterAssoc", "WorkOrderActiveWorkCenter", "ResourceManagerMain", "TCOMain", "Building", "OrgData",
                        "SubscriberMain", "WorkFlowMain", "BillingAccount", "WorkPackage", "WorkProject", "WorkOrderListViewExpanded")
    End Sub

    ''' <summary>The process signs in afresh on this class's database, and reads the customizations afresh.</summary>
    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Call New Unique.CAIRS.Common.CAIRSCore.MemoryCache(Unique.Utilities.BaseClass.WinMemoryGroup.Instance()).ResetFieldCustomizationCache()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    <Fact>
    Public Sub WorkOrderListTakesTheCustomizedNameAndLength()
        ' As the field customization screen saves a renamed field (FieldCustomization.Update.FromCopy).
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO FieldCustomization (GUID, Table_Name, Original_Field_Name, Custom_Field_Name, Maximum_Length, Data_Type, Is_Drop_Down, Is_Currency, Required_By_Admin, Required_By_System) " &
                                "VALUES (NEWID(), 'Work_Order_Main', 'Order_Number', 'Ticket Number', 20, 'System.String', 0, 0, 0, 0)")
        ' No keys are set, so the list runs without a filter. Only the column's metadata is
        ' checked, so the result may hold no rows.
        Dim ms As New ModelState("WorkOrderMain.LIST")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The column keeps its table name Order_Number; only its Caption and max-length property
        ' carry the customization.
        Dim column As DataColumn = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Columns("Order_Number")
        Assert.Equal("Ticket Number", column.Caption)
        ' 20 is the Maximum_Length of the seeded customization row.
        Assert.Equal(20, Unique.CAIRS.Common.Display.Properties.MaxLength(column))
    End Sub
End Class
