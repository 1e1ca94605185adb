' Reports call totals per call type from the CallAggregateList view. ProcessRequest accepts one
' action key, whose handler builds a grouped SQL query, runs it and stores the resulting dataset.
' Two shared date helpers turn a date into a yyyymm integer and that integer into the last instant
' of the month before.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Expression
Imports Unique.Utilities.Search
Imports Unique.Utilities.Search.SortHelper.SortClauseList
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports System.Data.Common

Public Class CallAggregatorList
    Implements IDAOHandler


    Private m_CallAggregate As Privileges

    ''''''''''''''''''''''''''''''''''''''''''''
    '   Integrate to the DAO Framework
    ''''''''''''''''''''''''''''''''''''''''''''
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        ' The privileges are stored but not read by the totals query.
        m_CallAggregate = p_privileges

        Select Case p_modelState.ActionKey
            Case "CallAggregatorList.LIST.GetTotal"
                Do_GetTotal(p_modelState)
        End Select
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''
    '   Return the result
    ''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function returnMonthNYear(ByVal daTime As Date) As Integer
        Dim yr As Integer = daTime.Year
        Dim mt As Integer = daTime.Month
        ' Multiplying the year by 100 leaves two digits for the month. For example, year 2009 and
        ' month 10 give 200910, and month 3 gives 200903.
        Dim monthYear As Integer = yr * 100 + mt
        'example: 200910, 200911...
        Return monthYear
    End Function

    
    Private Function LastDayPreviousMonth(ByVal monthYear As Integer) As Date

        Dim str_monthYear As String = CStr(monthYear)
        ' The first four characters are read as the year and the rest as the month, so the input
        ' needs a four-digit year and a month from 1 to 12, or the DateTime constructor throws.
        Dim year As Integer = CInt(str_monthYear.Substring(0, 4))
        Dim month As Integer = CInt(str_monthYear.Substring(4))
        Dim beginMonth As New DateTime(year, month, 1, 0, 0, 0)
        ' Taking one millisecond off midnight on the first of the month gives the last millisecond
        ' of the previous month. For example, 200910 gives 30 September at 23:59:59.999, and
        ' 200901 rolls back to 31 December of the year before.
        Return beginMonth.AddMilliseconds(-1)
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''
    '   Populates Call Aggregate List for Report Tab
    ''''''''''''''''''''''''''''''''''''''''''''
    Private Sub Do_GetTotal(ByVal p_modelState As ModelState)

        Dim cr As New Schema.CallRecordArchive
        Dim sh As New Schema.View.CallAggregateList

        'Retrieving the variable names of the Columns that we are going to sort, join and whare on
        Dim fieldCallType As String = cr.Fn(Schema.CallRecord.Fields.CallTypeRef)
        Dim fieldTotalCalls As String = "[Total Calls]"
        Dim fieldTotalDuration As String = "[Total Duration]"
        Dim fieldTotalCost As String = "[Total Cost]"
        ' Percentage is the group's cost divided by the cost of the whole view; for example, 25
        ' out of 100 gives 0.25. The CASE returns 0 whenever the overall total is not above zero,
        ' which avoids dividing by zero on an empty or zero-cost view.
        Dim cmdText As String = "Select " & fieldCallType & _
                        " AS [Call Type], SUM(" & fieldTotalCalls & _
                        ") AS Count, " & _
                        " [Percentage] = " & _
                        "CASE WHEN ( Select SUM([Total Cost]) from CallAggregateList) > 0 " & _
                        "THEN SUM([Total Cost])/( Select SUM([Total Cost]) from CallAggregateList) " & _
                        "ELSE 0 " & _
                        "END " & _
                        ", SUM(" & fieldTotalDuration & _
                        ") As Duration, SUM(" & fieldTotalCost & _
                        ") As [Cost] from " & sh.ViewName & _
                                " GROUP BY " & fieldCallType & " ORDER BY " & fieldCallType

        'Retrieving data from Select Command
        Dim DAO As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim SB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)
        SB.AddRawSQLText(cmdText)
        Dim cmdSQL As DbCommand = SB.BuildDbCommand(True)
        Dim retDs As New DataSet

        retDs = DAO.DB.ExecuteDataSet(cmdSQL)
        ' Hashtable.Add throws if a DataSet entry is already present, so the model state must
        ' arrive without one.
        p_modelState.HashTable.Add("DataSet", retDs)

    End Sub

End Class
