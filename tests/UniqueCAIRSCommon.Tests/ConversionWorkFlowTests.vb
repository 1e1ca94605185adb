' Checks that ConvertWorkFlow, which turns WorkFlowField rows into WorkFlowFieldAssociation rows,
' keeps nothing when one row fails. The two fields share one work flow and work center and differ
' only in name and a NULL Position on the second. The run must throw Exception "Failed to convert"
' wrapping an InvalidCastException and leave the association table empty.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema

Public Class ConversionWorkFlowTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' A row that fails after an earlier row was copied fails the conversion with its error inside,
    ''' and the copy of the earlier row is not kept.
    ''' </summary>
    <Fact>
    Public Sub ARowThatFailsLeavesNoAssociationRows()
        Dim workFlow As Guid = Guid.NewGuid(), workCenter As Guid = Guid.NewGuid()
        ' Each field matches a custom field by name and the single work-center association, so
        ' each could become an association row.
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE WorkFlowField (GUID uniqueidentifier NOT NULL PRIMARY KEY, WorkFlowGUID uniqueidentifier, WorkCenterGUID uniqueidentifier,
                Time_Frame tinyint, Field_Name nvarchar(256), Table_Name nvarchar(256), Position int NULL, IsOptional bit, IsComponent bit, IsDataGroup bit);
            CREATE TABLE WorkFlowWorkCenterAssociation (GUID uniqueidentifier, WorkFlowGUID uniqueidentifier, WorkCenterGUID uniqueidentifier, Time_Frame tinyint);
            CREATE TABLE WorkFlowCustomField (GUID uniqueidentifier, Field_Name nvarchar(256));
            CREATE TABLE WorkFlowFieldAssociation (GUID uniqueidentifier NOT NULL DEFAULT NEWID(), WorkFlowWorkCenterAssocGUID uniqueidentifier, WorkFlowCustomFieldGUID uniqueidentifier, Required bit, Position int);
            INSERT INTO WorkFlowWorkCenterAssociation VALUES (NEWID(), '{0}', '{1}', 1);
            INSERT INTO WorkFlowCustomField VALUES (NEWID(), 'First'), (NEWID(), 'Second');
            INSERT INTO WorkFlowField VALUES ('00000000-0000-0000-0000-000000000001', '{0}', '{1}', 1, 'First', '', 1, 0, 0, 0),
                ('00000000-0000-0000-0000-000000000002', '{0}', '{1}', 1, 'Second', '', NULL, 0, 0, 0)", workFlow, workCenter))

        Using conn As New SqlConnection(m_db.ConnectionString)
            conn.Open()
            Dim ex = Assert.Throws(Of Exception)(Sub() Call New Conversions.ConvertWorkFlow().RunConversion(New ConversionDataParams(m_db.ConnectionString, conn, "", Nothing)))
            Assert.Equal("Failed to convert", ex.Message)
            Assert.IsType(Of InvalidCastException)(ex.InnerException)
        End Using

        ' Zero rows shows the row copied before the failure was not kept.
        Assert.Equal(0, CInt(StandInDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM WorkFlowFieldAssociation")))
    End Sub

End Class
