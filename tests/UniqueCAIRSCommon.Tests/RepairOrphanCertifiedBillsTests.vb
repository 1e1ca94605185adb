' Tests the orphan certified bill repair against tables created on the class fixture's database.
' Three links are seeded: one complete, one whose bill is missing and one whose certification is
' missing. Of the three certifications, one has the complete link, one only a link with a missing
' bill, and one no link.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair
Imports Unique.CoreBase.Root.DAOCore

Public Class RepairOrphanCertifiedBillsTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
        DAOSettings.OverrideConnectionString = db.ConnectionString
    End Sub

    Private Function Count(ByVal table As String) As Integer
        Return CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM " & table))
    End Function

    ''' <summary>
    ''' A certification link whose bill or certification is gone goes, and then every certified
    ''' bill no link points at; a complete link and its two ends stay.
    ''' </summary>
    <Fact>
    Public Sub LinksWithAMissingEndAndCertificationsWithoutLinksAreRemoved()
        ' lonely has no link; linkedToNothing is linked only from a bill GUID that is not in
        ' BilledHistory.
        Dim bill As Guid = Guid.NewGuid(), cert As Guid = Guid.NewGuid(), lonely As Guid = Guid.NewGuid(), linkedToNothing As Guid = Guid.NewGuid()
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE BilledHistory (GUID uniqueidentifier NOT NULL PRIMARY KEY);
            CREATE TABLE BillingCertifiedBills (GUID uniqueidentifier NOT NULL PRIMARY KEY);
            CREATE TABLE BilledHistoryCertifyAssoc (BilledHistoryGUID uniqueidentifier NOT NULL, BillCertifyGUID uniqueidentifier NOT NULL);
            INSERT INTO BilledHistory VALUES ('{0}');
            INSERT INTO BillingCertifiedBills VALUES ('{1}'), ('{2}'), ('{3}');
            INSERT INTO BilledHistoryCertifyAssoc VALUES ('{0}', '{1}'), ('{4}', '{3}'), ('{0}', '{4}')", bill, cert, lonely, linkedToNothing, Guid.NewGuid()))

        Call New RemoveOrphanCertifiedBillRecords.Conversion().RunRepair(Nothing)

        ' Only the bill-to-cert link survives, cert is the single certification left, and the bill
        ' itself is not deleted.
        Assert.Equal(1, Count("BilledHistoryCertifyAssoc"))
        Assert.Equal(cert, StandInDatabase.Execute(m_db.ConnectionString, "SELECT GUID FROM BillingCertifiedBills"))
        Assert.Equal(1, Count("BilledHistory"))
    End Sub

End Class
