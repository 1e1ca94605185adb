' Tests how ServiceLogHelper writes the current record number at each notification level. The
' constructor points DAOSettings at the class fixture's connection. It creates the two tables the
' helper uses only once, because the fixture is shared by every test in the class. RecordsWritten
' adds one configuration row and one status row named after a level. It then reads back what the
' status row holds after a plain update and after a forced update.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CoreBase.Root.DAOCore

Public Class HelperServiceLogTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
        DAOSettings.OverrideConnectionString = db.ConnectionString
        ' OBJECT_ID returns NULL when the table is absent, so a non-null result means an earlier
        ' instance has already created both tables.
        If StandInDatabase.Execute(db.ConnectionString, "SELECT OBJECT_ID('ServiceManagerStatus')") IsNot DBNull.Value Then Return
        StandInDatabase.Execute(db.ConnectionString, "CREATE TABLE [ServiceManagerConfiguration] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Service_Action_Name] nvarchar(100) NOT NULL,
            [Startup_Type] tinyint NOT NULL DEFAULT 0, [Start_Wait_Time_Sec] int NULL, [Cycle_Period_Sec] int NULL, [Start_Time] nvarchar(20) NULL,
            [Start_Time_Hourly_Variance] tinyint NULL, [Weekly_Start_Day] tinyint NULL, [Monthly_Start_Day] tinyint NULL,
            [Notification_Level] tinyint NOT NULL, [Disabled] bit NULL, [EventTypeGUID] uniqueidentifier NULL)")
        StandInDatabase.Execute(db.ConnectionString, "CREATE TABLE [ServiceManagerStatus] ([ServiceManagerGUID] uniqueidentifier NOT NULL PRIMARY KEY, [Process_Current_Record] int NOT NULL)")
    End Sub

    ''' <summary>
    ''' Writes the record number under each level the service is configured with; returns the
    ''' numbers stored after a plain update to 5 and a forced one to 6.
    ''' </summary>
    Private Function RecordsWritten(ByVal level As Unique.DTO.Table.ServiceManagerLogging.NotificationLevel) As Integer()
        Dim guid As Guid = Guid.NewGuid()
        ' Service_Action_Name is the level's name, the same text the model state carries under
        ' ServiceManagerProcessesName below. The status row starts at 0, so reading back 0 means
        ' that update wrote nothing.
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO ServiceManagerConfiguration (GUID, Service_Action_Name, Notification_Level) VALUES ('{0}', '{1}', {2});
            INSERT INTO ServiceManagerStatus VALUES ('{0}', 0)", guid, level, CByte(level)))
        Dim state As New Unique.Utilities.ModelState("Import")
        state.HashTable("ServiceManagerProcessesName") = level.ToString
        Dim stored As New List(Of Integer)
        Using helper As New ServiceLogHelper(state, Nothing, False)
            helper.UpdateCurrentRecord(5)
            stored.Add(CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT Process_Current_Record FROM ServiceManagerStatus WHERE ServiceManagerGUID = '" & guid.ToString & "'")))
            helper.UpdateCurrentRecord(6, updateForMinimal:=True)
            stored.Add(CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT Process_Current_Record FROM ServiceManagerStatus WHERE ServiceManagerGUID = '" & guid.ToString & "'")))
        End Using
        Return stored.ToArray
    End Function

    <Fact>
    Public Sub RecordNumbersAreWrittenFromStandardOnAndAtMinimalOnlyWhenForced()
        ' None writes neither number, Minimal writes only the forced 6, and Standard writes both.
        Assert.Equal({0, 0}, RecordsWritten(Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.None))
        Assert.Equal({0, 6}, RecordsWritten(Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal))
        Assert.Equal({5, 6}, RecordsWritten(Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard))
    End Sub

End Class
