' Tests two ways an order row reaches Work_Order_Main: the API insert key fed a JSON payload, and
' StandardActions.AddOrderForLatePaymentAction called directly with a late-payment document and
' action. The constructor clears the order, billed assignment and work flow tables. It then seeds
' one enabled, non-trouble work flow named Install under the fixed FlowGuid, which both tests rely
' on. Results are read back with raw SQL through Run and Scalar.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Orders created by the order framework (021 Orders.Data.StandardActions): an API order through the
''' data layer's key, and the order a late-payment action opens.
''' </summary>
Public Class OrderCreationTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    Private Shared ReadOnly SiteGuid As New Guid("e4000000-0000-4000-8000-000000000001")
    Private Shared ReadOnly FlowGuid As New Guid("e4000000-0000-4000-8000-0000000000b1")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Work_Order_Main", "WorkFlowMain", "BilledAssignment", "AutoNumberSchema", "AutoNumberPeerAssociation", "BillingCyclePlan")
        ' xUnit runs the constructor before each test while the class fixture's database is
        ' shared, so clearing first leaves each test with exactly one work flow and no orders.
        Run("DELETE FROM BilledAssignment; DELETE FROM Work_Order_Main; DELETE FROM WorkFlowMain")
        Run("INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow) VALUES ('" & FlowGuid.ToString & "', 'Install', 0, 0)")
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    ''' <summary>
    ''' Returns whatever DaoTestDatabase.Execute gives for the query; the tests treat it as the
    ''' first value of a one-row result.
    ''' </summary>
    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub AnApiOrderIsCreatedWithItsWorkFlowLookedUpByNameAndItsBilledAssignment()
        Dim ms As New ModelState("WorkOrderMain.INSERT.FromAPI")
        ' The work flow is given by name in Value rather than by GUID, so the insert must resolve
        ' 'Install' to FlowGuid. The site is passed as a Key and every other reference as an empty
        ' object.
        ms.HashTable("CairsAPI_JsonData") = "{""OrderNumber"":""API-1"",""SiteGUID"":{""Key"":""" & SiteGuid.ToString & """},""WorkFlowGUID"":{""Value"":""Install""}," &
            """CreatedByUserGUID"":{},""BuildingGUID"":{},""SwitchGUID"":{},""OrganizationGUID"":{},""SubscriberGUID"":{},""CustomerCodeGUID"":{},""AccountGUID"":{},""TCOGuid"":{},""WorkOrderCategoryGUID"":{},""PortalCreatedBySubscriberGUID"":{}}"

        WinServiceController.TransferControl(ms, True, False)

        ' The reply is written back under the same CairsAPI_JsonData key and carries the new
        ' order's GUID.
        Dim reply = Newtonsoft.Json.Linq.JObject.Parse(CStr(ms.HashTable("CairsAPI_JsonData")))
        Dim orderGuid As String = reply("GUID").ToString
        Assert.NotEqual(Guid.Empty, New Guid(orderGuid))
        ' The value is lower-cased because SQL Server renders a uniqueidentifier cast to text in
        ' upper case, while Guid.ToString gives lower case.
        Assert.Equal(FlowGuid.ToString, Scalar("SELECT CAST(WorkFlowGUID AS nvarchar(40)) FROM Work_Order_Main WHERE GUID = '" & orderGuid & "'").ToString.ToLowerInvariant)
        Assert.Equal("API-1", Scalar("SELECT Item_Number_or_Name FROM BilledAssignment WHERE GUID = '" & orderGuid & "'"))
    End Sub

    <Fact>
    Public Sub ALatePaymentOrderTakesTheAccountsSiteWhenTheActionIsForAllSites()
        Dim account As Guid = Guid.NewGuid
        Dim doc As New Unique.Framework.ClassicBilling.LatePayment.Model.Document.LatePaymentDocument With {.AccountGUID = account, .SiteGUID = SiteGuid}
        Dim action As New Unique.DTO.Table.LatePaymentActions.DTOBasic With {.WorkFlowGUID = FlowGuid, .Description = "Collect the phone"}

        Unique.Framework.Orders.Data.StandardActions.AddOrderForLatePaymentAction(doc, action)

        Assert.Equal(SiteGuid.ToString, Scalar("SELECT CAST(SiteGUID AS nvarchar(40)) FROM Work_Order_Main WHERE AccountGUID = '" & account.ToString & "' AND Description = 'Collect the phone'").ToString.ToLowerInvariant)

        ' With the work flow cleared, the same call must be rejected with ArgumentNullException.
        action.WorkFlowGUID = Nothing
        Assert.Throws(Of ArgumentNullException)(Sub() Unique.Framework.Orders.Data.StandardActions.AddOrderForLatePaymentAction(doc, action))
    End Sub
End Class
