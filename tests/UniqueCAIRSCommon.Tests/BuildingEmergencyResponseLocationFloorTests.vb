' Checks that the BuildingEmergencyResponseLocation table leaves floor and room NULL when a row is
' inserted without them. The table is created in the StandInDatabase fixture from the schema's
' DataSet definition.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

''' <summary>
''' The response location table as the database creator (003) makes it from the schema: a location
''' saved without a floor or room keeps them empty.
''' </summary>
Public Class BuildingEmergencyResponseLocationFloorTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    <Fact>
    Public Sub ALocationSavedWithoutFloorOrRoomKeepsThemEmpty()
        Dim ds As New DataSet
        ' The DataSet holds every table as the schema defines it, so the table created next takes
        ' its columns and defaults from the schema rather than from hand-written SQL.
        Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        Using creator As New DDL.TableCreation(DAOFactory.CreateSqlServerDAOManager(m_db.ConnectionString))
            creator.CreateTableIfMissing(ds.Tables(BuildingEmergencyResponseLocation.TblName))
        End Using

        ' Only the key, extension and building are supplied, so any default the schema put on
        ' floor or room would show up in the two reads below.
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO BuildingEmergencyResponseLocation (GUID, Emergency_Location_Extension, BuildingGUID) VALUES ('{0}', '4100', '{1}')", Guid.NewGuid(), Guid.NewGuid()))

        Assert.Equal(DBNull.Value, StandInDatabase.Execute(m_db.ConnectionString, "SELECT Emergency_Location_Floor FROM BuildingEmergencyResponseLocation"))
        Assert.Equal(DBNull.Value, StandInDatabase.Execute(m_db.ConnectionString, "SELECT Emergency_Location_Room FROM BuildingEmergencyResponseLocation"))
    End Sub

End Class
