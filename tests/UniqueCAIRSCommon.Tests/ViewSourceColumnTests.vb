' Checks which source column a view's select text uses for a field. A bit column goes into GROUP
' BY instead of being wrapped in Max. A field taken from another view reads that view's column,
' not the base table's. Connectivity_Misc_3 is read from CrossConnect.
Imports Unique.CAIRS.Common.Schema

Public Class ViewSourceColumnTests

    Private Shared Function Sql(view As IClsDatabaseView) As String
        Return view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer)
    End Function

    <Fact>
    Public Sub BitColumnIsGroupedNotAggregated()
        Dim text = Sql(New View.PackageOrderSelectionList)
        Assert.DoesNotContain("Max(ConfigurationPackage.Limit_By_Site)", text)
        ' Only the text from " GROUP BY " onward is searched, so the column must be in the
        ' grouping list, not merely in the select list.
        Assert.Contains("ConfigurationPackage.Limit_By_Site", text.Substring(text.IndexOf(" GROUP BY ")))
    End Sub

    <Fact>
    Public Sub FieldTakenFromAViewReadsTheViewsColumn()
        Dim text = Sql(New View.WorkOrderListView)
        Assert.Contains("WorkOrderActiveWorkCenter.Work_Center_Name AS Work_Center_Name", text)
        Assert.DoesNotContain(",WorkCenter.Work_Center_Name", text)
    End Sub

    <Fact>
    Public Sub ConnectivityMiscThreeReadsItsOwnColumn()
        Assert.Contains("CrossConnect.Connectivity_Misc_3 AS Connectivity_Misc_3", Sql(New View.Connectivity))
    End Sub

End Class
