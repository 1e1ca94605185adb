' Checks the ConnectivityFirstPath view, which names a cross connect's first connection. The test
' builds plain tables in the StandInDatabase fixture, fills them, creates both views through
' CreateView and reads one value back.
Imports Unique.CAIRS.Common.Schema

Public Class ConnectivityFirstPathTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' The first terminal's paths sit at 3 and 4 while a later terminal holds a path at 1: the
    ''' cross connect still gets its first connection, the one at 3 on the first terminal.
    ''' </summary>
    <Fact>
    Public Sub FirstTerminalsLowestPathGivesTheFirstConnection()
        ' Terminal t1 sits at position 1 and t2 at 2. Paths at 3 and 4 on t1 both lead to path p1
        ' in group Riser A, while t2's single path at 1 leads to p2 in Riser B.
        Dim cc As Guid = Guid.NewGuid(), t1 As Guid = Guid.NewGuid(), t2 As Guid = Guid.NewGuid()
        Dim g1 As Guid = Guid.NewGuid(), g2 As Guid = Guid.NewGuid(), p1 As Guid = Guid.NewGuid(), p2 As Guid = Guid.NewGuid()
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE CrossConnect (GUID uniqueidentifier NOT NULL PRIMARY KEY);
            CREATE TABLE CrossTerminal (GUID uniqueidentifier NOT NULL PRIMARY KEY, CrossConnectGUID uniqueidentifier, Position smallint);
            CREATE TABLE CrossPath (GUID uniqueidentifier NOT NULL PRIMARY KEY, CrossTerminalGUID uniqueidentifier, ConnectionPathGUID uniqueidentifier, Position smallint);
            CREATE TABLE ConnectionPath (GUID uniqueidentifier NOT NULL PRIMARY KEY, ConnectionGroupGUID uniqueidentifier, Path_Number int);
            CREATE TABLE ConnectionGroup (GUID uniqueidentifier NOT NULL PRIMARY KEY, Connection_Name nvarchar(50));
            INSERT INTO CrossConnect VALUES ('{0}');
            INSERT INTO CrossTerminal VALUES ('{1}', '{0}', 1), ('{2}', '{0}', 2);
            INSERT INTO ConnectionGroup VALUES ('{3}', 'Riser A'), ('{4}', 'Riser B');
            INSERT INTO ConnectionPath VALUES ('{5}', '{3}', 7), ('{6}', '{4}', 1);
            INSERT INTO CrossPath VALUES (NEWID(), '{1}', '{5}', 3), (NEWID(), '{1}', '{5}', 4), (NEWID(), '{2}', '{6}', 1)", cc, t1, t2, g1, g2, p1, p2))
        m_db.CreateView(New View.ConnectivityMinimumPosition)
        m_db.CreateView(New View.ConnectivityFirstPath)

        ' Riser A wins even though Riser B's path has the lowest position overall: the lowest
        ' terminal decides first, then its lowest path, 3.
        Assert.Equal("Riser A", StandInDatabase.Execute(m_db.ConnectionString, "SELECT First_Connection_Name FROM ConnectivityFirstPath WHERE GUID = '" & cc.ToString() & "'"))
    End Sub

End Class
