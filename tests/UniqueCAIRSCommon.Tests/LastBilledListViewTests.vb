Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The last-billed list of assigned items, created on the stand-in from its classes' SQL over plain
''' tables holding the columns the views read.
''' </summary>
Public Class LastBilledListViewTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' An item billed by two recurring runs is listed with the later run and that run's billed-to
    ''' date.
    ''' </summary>
    <Fact>
    Public Sub AnItemBilledTwiceIsListedWithItsLatestRun()
        Dim item As Guid = Guid.NewGuid()
        Dim firstRun As Guid = Guid.NewGuid()
        Dim secondRun As Guid = Guid.NewGuid()
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE BilledHistory (GUID uniqueidentifier NOT NULL, Billed_Date datetime NOT NULL);
            CREATE TABLE EquipmentServiceBilledRecurring (BilledHistoryGUID uniqueidentifier NOT NULL, EquipmentServiceAssignedItemGUID uniqueidentifier NOT NULL, Bill_To_Date datetime NOT NULL);
            CREATE TABLE EquipmentServiceAssignedItem (GUID uniqueidentifier NOT NULL, Delete_Date datetime NULL);
            INSERT INTO BilledHistory VALUES ('{1}', '2026-01-31'), ('{2}', '2026-02-28');
            INSERT INTO EquipmentServiceBilledRecurring VALUES ('{1}', '{0}', '2026-01-31'), ('{2}', '{0}', '2026-02-28');
            INSERT INTO EquipmentServiceAssignedItem VALUES ('{0}', NULL)", item, firstRun, secondRun))
        m_db.CreateView(New View.BilledAssignmentItemLastRunDate)
        m_db.CreateView(New View.EquipmentServiceItemLastBilledList)

        Assert.Equal(CObj(New Date(2026, 2, 28)), StandInDatabase.Execute(m_db.ConnectionString, String.Format("SELECT Last_Bill_Date FROM EquipmentServiceItemLastBilledList WHERE GUID = '{0}'", item)))
    End Sub

End Class
