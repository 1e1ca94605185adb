' Seeds one site, call type, pricing row and unpriced call record, runs the
' WindowService.UPDATE.RepriceCalls key once, and reads the stored cost back as text.
' Privileges.LogOut runs in the constructor and in Dispose, so the test starts and ends with no
' signed-in user. No 'Call Pricing Source' row is inserted, so that setting keeps its default.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The legacy call pricing (the "Call Pricing Source" setting at its default, Standard): the reprice job finds the
''' call type pricing of the call's type in its site's pricing group and prices the call with it.
''' </summary>
Public Class RepriceCallTypePricingTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        ' Union merges the explicit names with the tables WithSources returns for CallRecordList
        ' and drops names both lists share. The CallRecord table written below is not in the
        ' explicit list.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                         "UCE_RepriceCalls_Request", "UCE_CallTypes", "UCE_CallTypePricing", "UCE_DialCodes", "UCE_CallDialRateZoneAssoc", "UCE_ZoneTimes", "UCE_Rates", "UCE_ExchangeRate"}.
                        Union(DaoTestDatabase.WithSources("CallRecordList")).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub AnUnpricedCallIsPricedByItsTypesPricingInItsSitesGroup()
        Dim site As Guid = Guid.NewGuid, callType As Guid = Guid.NewGuid, group As Guid = Guid.NewGuid, callGuid As Guid = Guid.NewGuid
        ' The call's date, 2026-12-01, lies after the 'Start Call Pricing Date' set here.
        Scalar("INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value, Data_Type, Min_Number_Value, Max_Number_Value, Category) VALUES (NEWID(), 'Start Call Pricing Date', '2026-01-01', 0, 0, 0, 0)")
        ' The site carries the pricing group in Call_Pricing_Group, and the pricing row below uses
        ' the same group and call type.
        Scalar("INSERT INTO Site (GUID, Site, Call_Pricing_Group) VALUES ('" & site.ToString & "', 'North', '" & group.ToString & "')")
        Scalar("INSERT INTO UCE_CallTypes (GUID, Call_Type) VALUES ('" & callType.ToString & "', 'LD')")
        Scalar("INSERT INTO UCE_CallTypePricing (GUID, CallTypeGUID, CallPricingGroupGUID, First_Period, First_Cost, Other_Period, Other_Cost, Grace_Time, Adjustment, Use_Zone_Billing) " &
               "VALUES (NEWID(), '" & callType.ToString & "', '" & group.ToString & "', 60, 10, 30, 5, 5, 0, 0)")
        ' The call names its type by the text 'LD', which matches UCE_CallTypes.Call_Type, and its
        ' site by SiteGUID. It starts at cost 0 and with Is_Priced 0.
        Scalar("INSERT INTO CallRecord (GUID, Call_Type, Cost, SiteGUID, Call_Date, Duration, Is_Priced, IsBilled, Extension, Called_Number) VALUES ('" & callGuid.ToString & "', 'LD', 0, '" & site.ToString & "', '2026-12-01 10:00', 1.5, 0, 0, '5551000', '2125551234')")

        WinServiceController.TransferControl(New ModelState("WindowService.UPDATE.RepriceCalls"), True, False)

        ' The cost is compared as text, so the expected '0.1500' depends on the column's scale as
        ' well as on the value.
        Assert.Equal("0.1500", Scalar("SELECT CAST(Cost AS nvarchar(20)) FROM CallRecord WHERE GUID = '" & callGuid.ToString & "'"))
    End Sub
End Class
