Imports System.Text
Imports Unique.CoreBase.Root.DAOCore

Public Class DAOSqlFunctionTests

    ' The job: a view writes "minutes past due" into its query text, interleaving its own text with
    ' the function calls.
    <Fact>
    Public Sub CallsAreWrittenIntoTheBuilderInOrder()
        Dim sql As New StringBuilder("SELECT ")
        Dim fn As New DAOSqlFunction(sql)
        fn.DateDiffForNow(DateInterval.Minute, "WO.Due_Date")
        sql.Append(", ")
        fn.DateDiffForCompareField(DateInterval.Day, "WO.Open_Date", "WO.Close_Date")

        Assert.Equal("SELECT DATEDIFF(minute, WO.Due_Date, GETDATE()), DATEDIFF(day, WO.Open_Date, WO.Close_Date)", fn.ToString())
    End Sub

    <Fact>
    Public Sub IsNullWritesTheReplacementAsGiven()
        Assert.Equal("LTRIM(RTRIM(ISNULL(First_Name, '')))", DAOSqlFunction.ReturnTrim(DAOSqlFunction.ReturnIsNull("First_Name", "''")))
        Assert.Equal("ISNULL(Cost, 0)", DAOSqlFunction.ReturnIsNull("Cost", 0))
    End Sub

End Class
