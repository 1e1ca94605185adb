' Each test seeds rows on the fixture database, asks for a record's INSERT.BEGIN key through
' Begin, and inspects the tables of the DataSet the handler leaves in the model state. Begin is
' the shared path: it builds the ModelState, sets at most one parameter, dispatches in-process,
' fails the test on a captured exception and returns the DataSet. Drop-down tables are named
' DropDown_ plus the key column, and they carry the key in ValueKEY. The constructor sets the core
' manager and creates every table these keys read.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The drop-downs that a new record's screen gets with INSERT.BEGIN: a configuration package offers
''' the order work flows (not the trouble ones); a standard directory entry offers the number plans
''' with their sites and switches, and the plan's listings with their status; a work flow custom
''' field starts with a type, the first its type drop-down offers (Yes/No).
''' </summary>
Public Class RecordBeginDropDownTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "WorkFlowMain", "ConfigurationPackage", "ConfigurationPackageCategory",
                        "Switch", "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing", "StandardDirectory", "StandardButton", "StandardSetDevice", "StandardDirectorySingleRecord",
                        "WorkFlowCustomField")
    End Sub

    ''' <summary>
    ''' Sql returns Execute's result, though the tests here only use it to insert rows.
    ''' </summary>
    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function

    ''' <summary>
    ''' When name is Nothing, no entry is added and value is ignored. A name with a Nothing value
    ''' still adds that key holding Nothing. The exception check runs before the cast, so a handler
    ''' failure is reported as such rather than as a missing DataSet.
    ''' </summary>
    Private Shared Function Begin(key As String, Optional name As String = Nothing, Optional value As Object = Nothing) As DataSet
        Dim ms As New ModelState(key)
        If name IsNot Nothing Then ms.HashTable(name) = value
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    <Fact>
    Public Sub PackageOffersTheOrderWorkFlows()
        Dim order As Guid = Guid.NewGuid
        Sql("INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow, DaysToCompletion) VALUES ('" & order.ToString & "', 'New Line', 0, 0, 5)")
        ' Both flows are enabled and differ in IsTroubleWorkFlow. Single below therefore fails if
        ' the trouble flow 'Line Down' is offered as well, or if the order flow is missing.
        Sql("INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow, DaysToCompletion) VALUES ('" & Guid.NewGuid.ToString & "', 'Line Down', 0, 1, 1)")

        Dim rows = Begin("ConfigurationPackage.INSERT.BEGIN").Tables("DropDown_WorkFlowGUID").Rows.Cast(Of DataRow)

        ' ValueKEY is compared with a Guid, so the drop-down must hold Guid values rather than
        ' their text.
        Assert.Equal(order, rows.Single()("ValueKEY"))
    End Sub

    <Fact>
    Public Sub DirectoryEntryOffersThePlansWithTheirSitesAndSwitchesAndTheListings()
        ' The plan gets one site and one switch association. Sites and Switches are therefore
        ' expected to hold a single name each, 'North' and 'Core'.
        Dim plan As Guid = Guid.NewGuid, listing As Guid = Guid.NewGuid, site As Guid = Guid.NewGuid, sw As Guid = Guid.NewGuid
        Sql("INSERT INTO NumberPlanMain (GUID, Number_Plan_Name, Number_Plan_Type) VALUES ('" & plan.ToString & "', 'Base Plan', 0)")
        Sql("INSERT INTO Site (GUID, Site) VALUES ('" & site.ToString & "', 'North')")
        Sql("INSERT INTO NumberPlanSiteAssociation (GUID, NumberPlanGUID, SiteGUID) VALUES ('" & Guid.NewGuid.ToString & "', '" & plan.ToString & "', '" & site.ToString & "')")
        Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & sw.ToString & "', 'Core', 1)")
        Sql("INSERT INTO NumberPlanSwitchAssociation (GUID, NumberPlanGUID, SwitchGUID) VALUES ('" & Guid.NewGuid.ToString & "', '" & plan.ToString & "', '" & sw.ToString & "')")
        Sql("INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('" & listing.ToString & "', '" & plan.ToString & "', '5550100', 0)")

        ' The plan's GUID goes in as NumberPlanGUID. The listing drop-down is then expected to
        ' hold this plan's one listing.
        Dim ds As DataSet = Begin("StandardDirectory.INSERT.BEGIN", "NumberPlanGUID", plan)

        ' The predicate picks this plan's row among any other rows the drop-down offers.
        Dim planRow As DataRow = ds.Tables("DropDown_NumberPlanGUID").Rows.Cast(Of DataRow).Single(Function(r) plan.Equals(r("ValueKEY")))
        Assert.Equal("North", planRow("Sites"))
        Assert.Equal("Core", planRow("Switches"))
        ' Single without a predicate: the listing drop-down must hold exactly one row.
        Dim listingRow As DataRow = ds.Tables("DropDown_NumberPlanListingGUID").Rows.Cast(Of DataRow).Single()
        Assert.Equal(listing, listingRow("ValueKEY"))
        Assert.Equal("Available", listingRow("Status"))
    End Sub

    <Fact>
    Public Sub NewCustomFieldStartsWithTheFirstTypeItsDropDownOffers()
        ' New on the Custom Fields menu: the record editor adds the field's row to this empty table, and the details form reads its Field_Type.
        Dim ds As DataSet = Begin("WorkFlowCustomField.INSERT.BEGIN")

        ' NewRow fills each column with its default without adding the row. This reads the default
        ' the handler gave Field_Type while leaving the table empty.
        Dim type As Object = ds.Tables("WorkFlowCustomField").NewRow()("Field_Type")

        ' The expected value is boxed as a Byte, because Equal(Of Object) compares boxed values,
        ' and a boxed Byte and a boxed Integer of the same number are not equal.
        Assert.Equal(Of Object)(CByte(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.YesNo), type)
    End Sub
End Class
