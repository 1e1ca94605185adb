' Checks the SQL Server select text that view classes write, by matching the end of the text. A
' view whose every field is aggregated writes no GROUP BY. A view with no field marked for
' grouping groups by all its plain columns, and one with a marked field groups by that field
' alone. Enum conditions appear as numbers joined by OR. A further test checks that
' ReturnAllCAIRSViews orders each view after the views it reads.
Imports Unique.CAIRS.Common.Schema

Public Class ViewGroupingTests

    Private Shared Function Sql(view As IClsDatabaseView) As String
        Return view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer)
    End Function

    <Fact>
    Public Sub ViewWithEveryFieldAggregatedWritesNoGroupBy()
        Assert.EndsWith(" FROM EquipmentServiceBilledOneTime", Sql(New View.BillReportOneTimeByAssignment))
    End Sub

    <Fact>
    Public Sub ViewWithNoFieldMarkedGroupByGroupsByItsPlainColumns()
        ' The GROUP BY lists the plain columns in the order the select uses them, each qualified
        ' with its table name.
        Assert.EndsWith(" GROUP BY CallRecord.BACGUID,CallRecord.Extension,Site.GUID,Site.Site,CallRecord.Year_Month", Sql(New View.CallRecordUnbilledByAccount))
    End Sub

    <Fact>
    Public Sub ViewWithAFieldMarkedGroupByGroupsByThatFieldOnly()
        Assert.EndsWith(" GROUP BY AccountStatusManagement.BillingAccountGUID", Sql(New View.AccountLastStatus))
    End Sub

    <Fact>
    Public Sub EnumIsWrittenAsItsValue()
        Assert.EndsWith(" WHERE EquipmentServiceBilledOneTime.Item_Type=34 OR EquipmentServiceBilledOneTime.Item_Type=35", Sql(New View.BilledHistoryOneTimeByExtension))
    End Sub

    <Fact>
    Public Sub ViewIsPlacedAfterTheViewItReads()
        Dim order As List(Of String) = Nothing
        ' order is filled through the ByRef argument. A view that selects from another must come
        ' later in the list, so its index is higher.
        Utility.TableCreationManagement.ReturnAllCAIRSViews(Unique.Utilities.DBField.EnumDBType.SQLServer, order, New List(Of String), New List(Of String))
        Assert.True(order.IndexOf(View.WorkPackageList.ViewNameShared) < order.IndexOf(View.WorkProjectRMApprovalList.ViewNameShared))
        Assert.True(order.IndexOf(View.SitePath.ViewNameShared) < order.IndexOf(View.PhoneBookSwitchDirectoryDifference.ViewNameShared))
    End Sub

End Class
