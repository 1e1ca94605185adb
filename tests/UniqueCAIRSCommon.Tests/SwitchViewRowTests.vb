Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Switch views created on the stand-in from their classes' SQL, over plain tables that hold the
''' columns the views read: which rows and values they give.
''' </summary>
Public Class SwitchViewRowTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    Private Function Execute(ByVal sql As String) As Object
        Return StandInDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    ''' <summary>
    ''' A group whose ports sit on two card types, on a switch at one site: each port is listed
    ''' once.
    ''' </summary>
    <Fact>
    Public Sub APortIsListedOnceForItsSite()
        Dim sw As Guid = Guid.NewGuid(), group As Guid = Guid.NewGuid(), port As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE PortGroup (GUID uniqueidentifier NOT NULL PRIMARY KEY, Port_Group_Name nvarchar(50) NULL, SwitchGUID uniqueidentifier NULL, Description nvarchar(50) NULL, SiteGUID uniqueidentifier NULL);
            CREATE TABLE SwitchSiteAssociation (SwitchGUID uniqueidentifier NULL, SiteGUID uniqueidentifier NULL);
            CREATE TABLE PortDetail (GUID uniqueidentifier NOT NULL PRIMARY KEY, Port_Name nvarchar(50) NULL, PortGroupGUID uniqueidentifier NULL, Card_Type tinyint NULL, Multi_Mode_Service_Type tinyint NULL);
            INSERT INTO PortGroup VALUES ('{1}', 'Group 1', '{0}', NULL, NULL);
            INSERT INTO SwitchSiteAssociation VALUES ('{0}', NEWID());
            INSERT INTO PortDetail VALUES ('{2}', 'P1', '{1}', 1, 0), (NEWID(), 'P2', '{1}', 2, 0)", sw, group, port))
        m_db.CreateView(New View.PortGroupBySiteAndSwitch)
        m_db.CreateView(New View.PortBySiteAndSwitch)

        Assert.Equal(Of Object)(1, Execute(String.Format("SELECT COUNT(*) FROM PortBySiteAndSwitch WHERE GUID = '{0}'", port)))
    End Sub

    ''' <summary>
    ''' A session logged at 23:50 on 31 December and at 00:10 the next day started on
    ''' 12/31/2023 at 23:50:00.
    ''' </summary>
    <Fact>
    Public Sub ASessionOverMidnightStartsAtItsFirstLogRow()
        Dim session As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE SMALogging (SessionID uniqueidentifier NULL, SwitchGUID uniqueidentifier NULL, UserGUID uniqueidentifier NULL, [DateTime] datetime NULL);
            INSERT INTO SMALogging VALUES ('{0}', NULL, NULL, '2023-12-31T23:50:00'), ('{0}', NULL, NULL, '2024-01-01T00:10:00')", session))
        m_db.CreateView(New View.SmaSessions)

        Assert.Equal(Of Object)("12/31/2023", Execute(String.Format("SELECT Date FROM SmaSessions WHERE SessionID = '{0}'", session)))
        Assert.Equal(Of Object)("23:50:00", Execute(String.Format("SELECT StartTime FROM SmaSessions WHERE SessionID = '{0}'", session)))
    End Sub

End Class
