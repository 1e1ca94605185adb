' Checks that ImportMetaDataIntoSPReportTables skips a report already in ReportDetail and still
' inserts the rest. Every ReportDetailTables row must point at an existing report. The run starts
' with one Sets row in ReportDetail and nothing in ReportDetailTables.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema

Public Class ConversionReportDetailTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' A report already in ReportDetail (ReportDetailTables still empty, as after a run that failed
    ''' partway) is not inserted again, and the run fills the other reports and the tables.
    ''' </summary>
    <Fact>
    Public Sub AReportAlreadyInReportDetailIsNotInsertedAgain()
        StandInDatabase.Execute(m_db.ConnectionString, "CREATE TABLE SystemSettings (Setting_Name nvarchar(256), Setting_Value nvarchar(max));
            CREATE TABLE ReportDetail (GUID uniqueidentifier NOT NULL, ReportName nvarchar(256), SqlBody nvarchar(max), SqlSelect nvarchar(max), ColumnDefs nvarchar(max));
            CREATE TABLE ReportDetailTables (GUID uniqueidentifier NOT NULL, ReportDetailGUID uniqueidentifier NOT NULL, [Table] nvarchar(256), DisplayName nvarchar(256));
            INSERT INTO ReportDetail VALUES (NEWID(), 'Sets', '', '', '')")

        Using conn As New SqlConnection(m_db.ConnectionString)
            conn.Open()
            Call New ImportMetaDataIntoSPReportTables().RunConversion(New ConversionDataParams(m_db.ConnectionString, conn, "", Nothing))
        End Using

        ' Five rows and five distinct names: the run ends with five reports and no second Sets.
        Assert.Equal(5, CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM ReportDetail")))
        Assert.Equal(5, CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(DISTINCT ReportName) FROM ReportDetail")))
        ' Counts ReportDetailTables rows whose parent GUID is absent from ReportDetail; 0 means
        ' none is orphaned.
        Assert.Equal(0, CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM ReportDetailTables WHERE ReportDetailGUID NOT IN (SELECT GUID FROM ReportDetail)")))
    End Sub

End Class
