''' <summary>
''' Adds a Call_Record.Cost field to a view collection under the name Total with a chosen aggregate
''' type, and checks the SQL Server select-list text it builds. A further test checks the defaults
''' of a field created without a type.
''' </summary>
Public Class DBFieldAggregateSqlTests

    Private Shared Function ViewColumn(aggregate As DBField.SqlAggregateType) As String
        Dim view As New DBFieldCollection
        view.Add(New DBField("Call_Record", "Cost", True, GetType(Decimal)), "Total", aggregate)
        Return view("Total").BuildFieldAsNameInViewFieldForSqlQuery(DBField.EnumDBType.SQLServer)
    End Function

    <Fact>
    Public Sub CountsWriteTheirSqlKeyword()
        ' CountAll and CountDistinct put the ALL or DISTINCT keyword inside Count, and
        ' distinctCount gives the same text as CountDistinct.
        Assert.Equal("Count(ALL Call_Record.Cost) AS Total", ViewColumn(DBField.SqlAggregateType.CountAll))
        Assert.Equal("Count(DISTINCT Call_Record.Cost) AS Total", ViewColumn(DBField.SqlAggregateType.CountDistinct))
        Assert.Equal("Count(DISTINCT Call_Record.Cost) AS Total", ViewColumn(DBField.SqlAggregateType.distinctCount))
    End Sub

    <Fact>
    Public Sub DecimalSumCastsBeforeSumming()
        ' The column is cast to DECIMAL(19, 4) inside Sum, so each value is converted before
        ' summing rather than the total afterwards.
        Assert.Equal("Sum(CAST(Call_Record.Cost AS DECIMAL(19, 4))) AS Total", ViewColumn(DBField.SqlAggregateType.DecimalSum))
    End Sub

    <Fact>
    Public Sub GroupedAndSplitColumnsStayBare()
        Assert.Equal("Call_Record.Cost AS Total", ViewColumn(DBField.SqlAggregateType.First))
        Assert.Equal("Call_Record.Cost AS Total", ViewColumn(DBField.SqlAggregateType.Split))
        ' GroupBy and First are the same enum value, so a grouped column is written bare, just as
        ' First and Split are.
        Assert.Equal(DBField.SqlAggregateType.GroupBy, DBField.SqlAggregateType.First)
    End Sub

    <Fact>
    Public Sub FieldWithoutTypeIsText()
        Dim fld As New DBField("Cell_Phone", "Sim_Number", p_maxLength:=20)
        ' Leaving out the type gives a String field, and it is not required.
        Assert.Equal(GetType(String), fld.DataType)
        Assert.False(fld.IsRequired)
    End Sub
End Class
