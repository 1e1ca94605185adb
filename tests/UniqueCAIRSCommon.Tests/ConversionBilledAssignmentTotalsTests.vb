' Checks the two conversions that fill call counts and minutes for a billed history from the
' CallRecord rows, one by extension and one by call type. Rows with no matching calls must get 0
' rather than NULL. Both conversions run over one open connection passed in ConversionDataParams.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema

Public Class ConversionBilledAssignmentTotalsTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' Reads Call_Count and Total_Minutes of the row the filter picks and joins them as
    ''' count/minutes, e.g. 2/11; a NULL column would read as an empty string on its side of the
    ''' slash.
    ''' </summary>
    Private Function Totals(ByVal table As String, ByVal where As String) As String
        Dim sql As String = "SELECT {0} FROM " & table & " WHERE " & where
        Return StandInDatabase.Execute(m_db.ConnectionString, String.Format(sql, "Call_Count")).ToString & "/" &
            StandInDatabase.Execute(m_db.ConnectionString, String.Format(sql, "Total_Minutes")).ToString
    End Function

    ''' <summary>
    ''' A by-extension or by-type row of a history with no calls on that extension (type) gets
    ''' count and minutes 0, and the run still fills the other rows from their calls.
    ''' </summary>
    <Fact>
    Public Sub RowsWithoutCallsGetZeroTotalsAndTheRunCommits()
        Dim history As Guid = Guid.NewGuid()
        ' Extension 100 has two Local calls lasting 4 and 7, so its totals are 2 calls and 11
        ' minutes; extension 200 and type LD have no calls.
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE CallRecord (BilledHistoryGUID uniqueidentifier, Extension nvarchar(16), Call_Type nvarchar(50), Duration float);
            CREATE TABLE BilledAssignmentCallsByExtension (GUID uniqueidentifier, BilledHistoryGUID uniqueidentifier, Directory_Number nvarchar(16), Call_Count int NULL, Total_Minutes float NULL);
            CREATE TABLE BilledAssignmentCallsByType (GUID uniqueidentifier, BilledHistoryGUID uniqueidentifier, Call_Type nvarchar(50), Call_Count int NULL, Total_Minutes float NULL);
            INSERT INTO CallRecord VALUES ('{0}', '100', 'Local', 4), ('{0}', '100', 'Local', 7);
            INSERT INTO BilledAssignmentCallsByExtension VALUES ('{1}', '{0}', '100', NULL, NULL), ('{2}', '{0}', '200', NULL, NULL);
            INSERT INTO BilledAssignmentCallsByType VALUES ('{3}', '{0}', 'Local', NULL, NULL), ('{4}', '{0}', 'LD', NULL, NULL)",
            history, Guid.NewGuid(), Guid.NewGuid(), Guid.NewGuid(), Guid.NewGuid()))

        Using conn As New SqlConnection(m_db.ConnectionString)
            conn.Open()
            Dim params As New ConversionDataParams(m_db.ConnectionString, conn, "", Nothing)
            Call New Conversions.ConvertBilledAssignmentCallsByExtension().RunConversion(params)
            Call New Conversions.ConvertBilledAssignmentCallsByType().RunConversion(params)
        End Using

        Assert.Equal("2/11", Totals("BilledAssignmentCallsByExtension", "Directory_Number = '100'"))
        ' 0/0 rather than a bare slash: the conversion must write zeros, not leave NULL, on rows
        ' with no calls.
        Assert.Equal("0/0", Totals("BilledAssignmentCallsByExtension", "Directory_Number = '200'"))
        Assert.Equal("2/11", Totals("BilledAssignmentCallsByType", "Call_Type = 'Local'"))
        Assert.Equal("0/0", Totals("BilledAssignmentCallsByType", "Call_Type = 'LD'"))
    End Sub

End Class
