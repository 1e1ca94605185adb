' Checks the billing change-log helpers. Only the Billing action type counts as a billing change.
' The search they build holds one item, which compares the LogActionType parameter with Billing's
' value as a byte.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.DynamicBilling.Support
Imports Unique.DTO.Table.BilledAssignmentAccountChange

Public Class HelperChangeLogActionTypeTests

    <Fact>
    Public Sub OnlyTheBillingActionTypeCountsAsABillingChange()
        Assert.True(ChangeLogActionTypeHelper.IsLogActionTypeForBilling(LogActionType.Billing))
        Assert.False(ChangeLogActionTypeHelper.IsLogActionTypeForBilling(LogActionType.CallUpdate))
    End Sub

    <Fact>
    Public Sub BillingSearchMatchesTheStoredBillingActionType()
        Dim grp As Unique.Utilities.Search.Group = ChangeLogActionTypeHelper.CreateSearchForBillingLogActionTypes()

        Dim item As Unique.Utilities.Search.Item = Assert.Single(grp.Items)
        Assert.Equal("LogActionType", item.ParameterName)
        ' Compared as Object, so the stored value must be a Byte, not an Integer.
        Assert.Equal(Of Object)(CByte(LogActionType.Billing), item.ParameterValue)
        Assert.Equal(DbType.Byte, item.ParameterDataType)
    End Sub

End Class
