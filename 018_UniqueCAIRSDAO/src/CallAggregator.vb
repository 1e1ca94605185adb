' Handles call-aggregation requests sent by action key in the model state, and keeps the caller's
' privileges in a field. The DoAggregate key passes the hash table's FromDate entry as-is to
' AggregateFrom. Private helpers convert between a date and a yyyymm integer and mark
' archive-history rows as aggregated with a raw UPDATE.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Public Class CallAggregator
    Implements IDAOHandler

    Private m_CallAggregate As Privileges

    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        m_CallAggregate = p_privileges
        Select Case p_modelState.ActionKey
            Case "CallAggregator.INSERT"
            Case "CallAggregator.INSERT.BEGIN"
            Case "CallAggregator.LIST"
            Case "CallAggregator.DELETE"
            Case "CallAggregator.LIST.DoAggregate"
                Do_Aggregate(p_modelState)
            Case "CallAggregator.LIST.ViewAggregate"
                View_Aggregate(p_modelState)
        End Select
    End Sub


    Private Sub Do_Aggregate(ByVal p_State As Utilities.ModelState)
        AggregateFrom(p_State.HashTable.Item("FromDate"))
    End Sub

    Public Shared Sub AggregateFrom(ByVal fromDate As Object)
    End Sub
    ''' <summary>
    ''' Flips the Is_Aggregated flag from 0 to 1 on every ArchiveHistory row that still holds 0,
    ''' with no other filter. Rows already at 1, or NULL, are left alone.
    ''' </summary>
    Private Shared Sub ResetIsAggregateArchive()
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cnx As DbConnection = DAO.DB.CreateConnection()
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)
        Dim ArchiveHistory As New Schema.ArchiveHistory
        Dim fld_isaggreage As String = ArchiveHistory.Fn(Schema.ArchiveHistory.Fields.Is_Aggregated, False)

        builder.AddRawSQLText("UPDATE " & ArchiveHistory.TableName & " SET ")
        builder.AddRawSQLText(fld_isaggreage & " =1 ")
        builder.AddRawSQLText(" WHERE " & fld_isaggreage & " = 0")

        Dim dbCmd As DbCommand = builder.BuildDbCommand(True)
        DAO.DB.ExecuteNonQuery(dbCmd)
    End Sub


    Private Sub View_Aggregate(ByVal p_modelState As Utilities.ModelState)
    End Sub


    ''' <summary>
    ''' Packs year and month into one integer as year*100+month. For example, year 2024 and month 3
    ''' give 202403.
    ''' </summary>
    Private Shared Function returnMonthNYear(ByVal daTime As DateTime) As Integer
        Dim vYear As Integer = daTime.Year
        Dim vMonth As Integer = daTime.Month
        Return vYear * 100 + vMonth
    End Function

    ''' <summary>
    ''' Reverses returnMonthNYear: the first four digits are the year and the rest the month, so the
    ''' input must have a four-digit year. For example, 202403 gives the first instant of month 3,
    ''' and stepping back 1 ms returns the last millisecond of the previous month.
    ''' </summary>
    Private Function LastDayPreviousMonth(ByVal monthYear As Integer) As DateTime
        Dim vYear As Integer
        Dim vMonth As Integer
        Dim myStr As String = CStr(monthYear)

        vYear = CInt(myStr.Substring(0, 4))
        vMonth = CInt(myStr.Substring(4))

        Dim tmpDate As New DateTime(vYear, vMonth, 1, 0, 0, 0)
        Return tmpDate.AddMilliseconds(-1)
    End Function

    Private Sub Do_GetTotal(ByVal p_modelState As Utilities.ModelState)

    End Sub


End Class
