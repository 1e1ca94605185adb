''' <summary>
''' Answers a single request, the GetTotal action key, with a per-call-type summary of aggregated
''' call data. Do_GetTotal builds one grouped SQL query over the ArchiveAggregateList view and takes
''' the call-type column name from the CallRecord schema. It runs the query through a DAOHelper
''' command and stores the resulting DataSet in the model state's hash table under "DataSet" for the
''' caller. The helper functions pack a date as year*100+month and turn such a number back into the
''' last instant of the previous month.
''' </summary>
Public Class ArchiveAggregateList
    Implements IDAOHandler

    Private m_CallAggregate As Common.Privileges

    Public Sub ProcessRequest(p_modelState As Utilities.ModelState, p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest

        m_CallAggregate = p_privileges

        Select Case p_modelState.ActionKey
            Case "ArchiveAggregateList.LIST.GetTotal" : Do_GetTotal(p_modelState)
        End Select

    End Sub

    Private Shared Function ReturnMonthNYear(ByVal daTime As Date) As Integer
        Dim theYear As Integer = daTime.Year
        Dim theMonth As Integer = daTime.Month
        Dim monthYear As Integer = theYear * 100 + theMonth
        Return monthYear
    End Function


    Private Function LastDayPreviousMonth(ByVal monthYear As Integer) As Date
        Dim theMonth As Integer
        Dim theYear As Integer
        Dim sYM = CType(monthYear, String)
        theYear = CType(sYM.Substring(0, 4), Integer)
        theMonth = CType(sYM.Substring(4), Integer)
        Dim daTime1 As Date = New Date(theYear, theMonth, 1, 0, 0, 0)
        Dim daTime2 As Date = daTime1.AddMilliseconds(-1)
        Return daTime2
    End Function


    Private Sub Do_GetTotal(p_modelState As Utilities.ModelState)

        Dim CallRecordSchema As New Common.Schema.CallRecord
        Dim schema As New Common.Schema.View.ArchiveAggregateList
        Dim callTypeFN = CallRecordSchema.Fn(Common.Schema.CallRecord.Fields.Type)
        Dim totalCalls = "[Total Calls]"
        Dim totalDuration = "[Total Duration]"
        Dim totalCost = "[Total Cost]"

        ' Each call type's Percentage is its summed cost divided by the summed [Total Cost] of
        ' CallAggregateList. If that total is 100 and a group's cost is 30, the group gets 0.3.
        ' The CASE returns 0 when the total is zero or less, which avoids dividing by zero. Rows
        ' are grouped and ordered by call type.
        Dim queryString = "Select " & callTypeFN & " AS [Call Type], SUM(" & totalCalls & ") AS Count, " &
                          " [Percentage] = CASE WHEN ( Select SUM([Total Cost]) from CallAggregateList) > 0 THEN SUM([Total Cost])/( Select SUM([Total Cost]) from CallAggregateList)" &
                          " ELSE 0 END , SUM(" & totalDuration & ") As Duration, SUM(" & totalCost & ") As [Cost] from " & schema.ViewName & " GROUP BY " & callTypeFN & " ORDER BY " & callTypeFN

        Dim daoHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText(queryString)
        Dim cmd = builder.BuildDbCommand
        Dim dataSet As New DataSet
        ' The DataSet created above is replaced by the one returned from the query.
        dataSet = daoHelper.DB.ExecuteDataSet(cmd)

        p_modelState.HashTable.Add("DataSet", dataSet)
    End Sub

    Private Shared Function GetTheLatesYearMonth() As Integer
        Return 0
    End Function
End Class
