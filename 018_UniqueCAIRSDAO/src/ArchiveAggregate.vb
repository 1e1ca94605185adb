''' <summary>
''' Routes archive-aggregate requests by action key and holds helpers for the archive flag and for
''' year-month arithmetic. ProcessRequest stores the caller's privileges in a field and then
''' dispatches on the key. The DoAggregate key reads FromDate from the model state's hash table and
''' passes it to AggregateFrom as an untyped object. Months are packed as year*100+month integers,
''' which LastDayPreviousMonth unpacks.
''' </summary>
Public Class ArchiveAggregate
Implements IDAOHandler


Private m_CallAggregate As Common.Privileges

Public Sub ProcessRequest(p_modelState As Utilities.ModelState, p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest

    m_CallAggregate = p_privileges

    Select Case p_modelState.ActionKey

        Case "ArchiveAggregate.LIST.DoAggregate" : Do_Aggregate(p_modelState)
        Case "ArchiveAggregate.LIST.ViewAggregate" : View_Aggregate(p_modelState)
        Case "ArchiveAggregate.LIST.GetTotal" : Do_GetTotal(p_modelState)
    End Select
End Sub


Private Sub Do_Aggregate(p_State As Utilities.ModelState)
    Dim fromDate = p_State.HashTable.Item("FromDate")
    AggregateFrom(fromDate)
End Sub

Public Shared Sub AggregateFrom(fromDate As Object)

End Sub


Private Shared Sub ResetIsAggregateArchive()
    Dim daoHelper As New DAOHelper
    Dim conn = daoHelper.DB.CreateConnection
    Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim archiveHistory As New Unique.CAIRS.Common.Schema.ArchiveHistory
    Dim isAggregateArchive = archiveHistory.Fn(Common.Schema.ArchiveHistory.Fields.Is_Aggregated)

    ' Sets every archive history row whose aggregated flag is 0 to 1 in one UPDATE. Rows already
    ' at 1, or NULL, are not touched.
    builder.AddRawSQLText("UPDATE " & archiveHistory.TableName & " SET ")
    builder.AddRawSQLText(isAggregateArchive & " =1 ")
    builder.AddRawSQLText(" WHERE " & isAggregateArchive & " = 0")

    Dim cmd = builder.BuildDbCommand
    daoHelper.DB.ExecuteNonQuery(cmd)
End Sub

Private Sub View_Aggregate(p_modelState As Utilities.ModelState)
End Sub


Private Shared Function returnMonthNYear(ByVal daTime As DateTime) As Integer
    Dim theYear As Integer = daTime.Year
    Dim theMonth As Integer = daTime.Month
    ' Packs year and month into one integer and drops the day and time. For example, year 2000 and
    ' month 3 give 200003.
    Dim monthYear As Integer = theYear * 100 + theMonth
    Return monthYear
End Function


Private Function LastDayPreviousMonth(ByVal monthYear As Integer) As DateTime
    Dim theMonth As Integer
    Dim theYear As Integer
    Dim sYM = CType(monthYear, String)
    ' Expects a four-digit year: the first four characters are the year and the rest is the month,
    ' so 200003 splits into 2000 and 3. A month outside 1 to 12 makes the DateTime constructor
    ' throw.
    theYear = CType(sYM.Substring(0, 4), Integer)
    theMonth = CType(sYM.Substring(4), Integer)
    Dim daTime1 As DateTime = New DateTime(theYear, theMonth, 1, 0, 0, 0)
    ' Midnight on the first of the month minus one millisecond is the last instant of the month
    ' before. So 200003 yields the final millisecond of February 2000.
    Dim daTime2 = daTime1.AddMilliseconds(-1)
    Return daTime2
End Function



Private Sub Do_GetTotal(p_modelState As Utilities.ModelState)
End Sub

Private Shared Function GetTheLatesYearMonth() As Integer
    Return 0
End Function
End Class
