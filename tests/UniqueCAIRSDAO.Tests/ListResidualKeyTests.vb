Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Residual list mends: a list sorted on the column its view has, and a table default that the
''' column's type can hold.
''' </summary>
Public Class ListResidualKeyTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CallRecord", "PortalCallsByCallType")
    End Sub

    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    <Fact>
    Public Sub PortalCallsByCallTypeListsByCallType()
        Dim ms As New ModelState("PortalCallsByCallType.LIST")
        WinServiceController.TransferControl(ms, True, False)
        Assert.Contains("Call_Type", CStr(ms.HashTable("OrderByClause")))
        Assert.NotNull(ms.HashTable("DataSet"))
    End Sub

    <Fact>
    Public Sub ATableDefaultIsWrittenOnlyWhereTheColumnsTypeHoldsIt()
        Dim ds As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        Dim run As DataTable = ds.Tables("BillingPeriodRun")
        Dim hasDefault = Function(t As DataTable, c As String) t.Columns(c).ExtendedProperties.Contains(ADOMod.ColumnDefaultConstraintProperties.Default.ToString())
        Assert.True(hasDefault(run, "Creation_Date"))
        Assert.False(hasDefault(run, "VendorInvoiceGUID"))
        Assert.False(hasDefault(run, "Bill_To_Default_Account"))
        Assert.False(hasDefault(run, "Billing_Run_Misc_1"))
        Assert.False(hasDefault(ds.Tables(Unique.CAIRS.Common.Schema.GeneralTaskMain.TblName), "SiteGUID"))
        Assert.True(hasDefault(ds.Tables(Unique.CAIRS.Common.Schema.GeneralTaskMain.TblName), "Priority_Number"))
    End Sub
End Class
