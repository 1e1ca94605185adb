''' <summary>
''' Views made on the stand-in from the program's schema, read for one record each: a subscriber whose
''' organization has no TCO in the global search view, a work order's trouble misc fields and the
''' cross path of a circuit's cross terminal.
''' </summary>
Public Class ViewJoinedRowTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Each view name is passed through WithSources and the results are flattened. Distinct
        ' removes names that repeat across the three views, so none is created twice.
        db.CreateTables({"GlobalSearchSubscriber", "WorkOrderComplete", "CircuitConnectivity"}.SelectMany(AddressOf DaoTestDatabase.WithSources).Distinct.ToArray)
    End Sub

    ''' <summary>
    ''' Values are placed with String.Format, so the SQL uses {0}, {1} and so on. Each Guid is
    ''' formatted as its text form inside the quotes.
    ''' </summary>
    Private Function Execute(sql As String, ParamArray values As Object()) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, values))
    End Function

    <Fact>
    Public Sub ASubscriberWhoseOrganizationHasNoTcoIsInTheGlobalSearchView()
        Dim site As Guid = Guid.NewGuid, org As Guid = Guid.NewGuid, subscriber As Guid = Guid.NewGuid
        ' The organization has no TCO data. A count of 1 shows the view still returns the
        ' subscriber rather than losing it in a join.
        Execute("INSERT INTO Site (GUID, Site) VALUES ('{0}', 'North');
            INSERT INTO OrgData (GUID, Organization_Name) VALUES ('{1}', 'No TCO');
            INSERT INTO SubscriberMain (GUID, SiteGUID, OrganizationGUID, Last_Name, First_Name) VALUES ('{2}', '{0}', '{1}', 'Roe', 'Ann')", site, org, subscriber)

        Assert.Equal(Of Object)(1, Execute("SELECT COUNT(*) FROM GlobalSearchSubscriber WHERE GUID = '{0}'", subscriber))
    End Sub

    <Fact>
    Public Sub AWorkOrdersTroubleMiscFieldsShowTheirOwnColumns()
        Dim order As Guid = Guid.NewGuid
        ' Misc 1, 2 and 10 hold different text. Reading 2 and 10 back checks that each maps to its
        ' own column and not to a neighbour.
        Execute("INSERT INTO Work_Order_Main (GUID, SiteGUID, Order_Number, Current_Status, IsTroubleTicket, Order_Trouble_Misc_1, Order_Trouble_Misc_2, Order_Trouble_Misc_10) VALUES ('{0}', NEWID(), 'WO-9', 0, 0, 'first', 'second', 'tenth')", order)

        Assert.Equal(Of Object)("second", Execute("SELECT Order_Trouble_Misc_2 FROM WorkOrderComplete WHERE Guid = '{0}'", order))
        Assert.Equal(Of Object)("tenth", Execute("SELECT Order_Trouble_Misc_10 FROM WorkOrderComplete WHERE Guid = '{0}'", order))
    End Sub

    <Fact>
    Public Sub ACircuitShowsThePathPositionOfItsCrossTerminal()
        Dim site As Guid = Guid.NewGuid, circuitType As Guid = Guid.NewGuid, circuit As Guid = Guid.NewGuid, assignment As Guid = Guid.NewGuid,
            cross As Guid = Guid.NewGuid, crossTerminal As Guid = Guid.NewGuid, terminal As Guid = Guid.NewGuid
        ' The rows form a chain from Circuit through Segment, Assignment, CrossConnect and
        ' CrossTerminal to CrossPath. The segment reuses the circuit's GUID as its own.
        Execute("INSERT INTO Site (GUID, Site) VALUES ('{0}', 'South');
            INSERT INTO CircuitType (GUID, Circuit_Type) VALUES ('{1}', 'Data');
            INSERT INTO Circuit (GUID, SiteGUID, CircuitTypeGUID, Circuit_Name) VALUES ('{2}', '{0}', '{1}', 'C-1');
            INSERT INTO Segment (GUID, CircuitGUID) VALUES ('{2}', '{2}');
            INSERT INTO Assignment (GUID, SegmentGUID) VALUES ('{3}', '{2}');
            INSERT INTO CrossConnect (GUID, AssignmentGUID) VALUES ('{4}', '{3}');
            INSERT INTO CrossTerminal (GUID, CrossConnectGUID, TerminalGUID, Position) VALUES ('{5}', '{4}', '{6}', 1);
            INSERT INTO CrossPath (GUID, CrossTerminalGUID, Position) VALUES (NEWID(), '{5}', 4)", site, circuitType, circuit, assignment, cross, crossTerminal, terminal)

        ' Convert.ToString keeps the check independent of the column's numeric type. The CrossPath
        ' position 4 is expected, not the CrossTerminal position 1.
        Assert.Equal("4", Convert.ToString(Execute("SELECT Path_Position FROM CircuitConnectivity WHERE GUID = '{0}'", circuit)))
    End Sub

End Class
