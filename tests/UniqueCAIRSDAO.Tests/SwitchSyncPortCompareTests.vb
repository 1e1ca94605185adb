Imports System.Data.SqlClient

''' <summary>
''' A port sync's compare as PerformPortSync runs it (SwitchSync.ComparisonPortDetail.DoComparison): the switch's
''' report rows against the switch's stored ports, through the project's associations in SwitchSyncFieldAssociation's
''' own columns (DisplayPortNumber and Port_Name from the report's TN, Card_Name from TYPE); the result rows land in
''' PortDetailDataSync (Record_State 0 in sync, 1 out of sync, 2 not in CAIRS, 3 not in the switch).
''' </summary>
Public Class SwitchSyncPortCompareTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    Private ReadOnly m_switch As Guid = Guid.NewGuid, m_project As Guid = Guid.NewGuid, m_group As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        db.CreateTables("Switch", "PortGroup", "PortDetail", "SwitchSyncFieldAssociation", "PortDetailDataSync")
        Exec("INSERT INTO Switch (GUID, Switch_Type) VALUES ('{0}', 4)", m_switch)
        Exec("INSERT INTO PortGroup (GUID, SwitchGUID, Port_Group_Name) VALUES ('{0}', '{1}', '3904')", m_group, m_switch)
        For Each pair As String() In {({"DisplayPortNumber", "TN"}), ({"Port_Name", "TN"}), ({"Card_Name", "TYPE"})}
            Exec("INSERT INTO SwitchSyncFieldAssociation (GUID, SwitchSyncProjectGUID, InternalColumnName, InternalTableName, ExternalColumnName) VALUES ('{0}', '{1}', '{2}', 'PortDetail', '{3}')", Guid.NewGuid, m_project, pair(0), pair(1))
        Next
    End Sub

    Private Sub Exec(sql As String, ParamArray args As Object())
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, args))
    End Sub

    Private Sub AddPort(tn As String, card As String)
        Exec("INSERT INTO PortDetail (GUID, PortGroupGUID, Port_Name, Card_Name, DisplayPortNumber, Do_Not_Sync) VALUES ('{0}', '{1}', '{2}', '{3}', '{2}', 0)", Guid.NewGuid, m_group, tn, card)
    End Sub

    ''' <summary>Runs the compare of the report rows (TN, TYPE) and gives each result row's TN (a stored port's in its _CAIRS column) with its Record_State.</summary>
    Private Function Compare(ParamArray report As String()()) As Dictionary(Of String, Integer)
        Dim data As New DataTable("Report")
        data.Columns.Add("TN")
        data.Columns.Add("TYPE")
        For Each row As String() In report
            data.Rows.Add(row)
        Next
        Dim args As New Unique.CAIRS.DAO.SwitchSyncArgs With {.SwitchGuid = m_switch, .SyncProjectGuid = m_project, .ReportData = data,
            .ReportType = Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction.Port, .CompType = Unique.DTO.Table.SwitchSyncProject.ComparisonType.Compare_All}
        Using comparison As New Unique.CAIRS.DAO.SwitchSync.ComparisonPortDetail(New Unique.CAIRS.Common.Schema.PortDetailDataSync, args, "PortDetail.UPDATE.PerformSync")
            comparison.DoComparison(data, "PortDetail")
        End Using
        Dim result As New Dictionary(Of String, Integer)
        Using c As New SqlConnection(m_db.ConnectionString)
            c.Open()
            Using r = New SqlCommand(String.Format("SELECT COALESCE(DisplayPortNumber, DisplayPortNumber_CAIRS), Record_State FROM PortDetailDataSync WHERE SyncProjectGUID = '{0}'", m_project), c).ExecuteReader()
                While r.Read()
                    result.Add(r.GetString(0), CInt(r(1)))
                End While
            End Using
        End Using
        Return result
    End Function

    <Fact>
    Public Sub AReportPortAndAStoredPortThatDontMatchAreNotInCairsAndNotInTheSwitch()
        AddPort("004 0 00 07", "3904")

        Dim result = Compare({"004 0 00 02", "2616"})

        Assert.Equal(2, result.Count)
        Assert.Equal(2, result("004 0 00 02"))
        Assert.Equal(3, result("004 0 00 07"))
    End Sub

    <Fact>
    Public Sub AReportPortThatMatchesAStoredPortIsComparedByItsAssociatedFields()
        AddPort("004 0 00 01", "3904")
        AddPort("004 0 00 03", "2500")

        Dim result = Compare({"004 0 00 01", "3904"}, {"004 0 00 03", "500"})

        Assert.Equal(0, result("004 0 00 01"))
        Assert.Equal(1, result("004 0 00 03"))
    End Sub

End Class
