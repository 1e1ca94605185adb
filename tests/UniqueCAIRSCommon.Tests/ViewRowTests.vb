Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Views created on the stand-in from their classes' SQL, over plain tables that hold the columns
''' the views read: which rows they give.
''' </summary>
Public Class ViewRowTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    Private Function Execute(ByVal sql As String) As Object
        Return StandInDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    ''' <summary>
    ''' An item whose assignment was deleted last month is free again; one still assigned, or
    ''' whose deletion is set for next month, is in use.
    ''' </summary>
    <Fact>
    Public Sub AnItemDeletedInThePastIsNoLongerInUse()
        Dim returned As Guid = Guid.NewGuid(), held As Guid = Guid.NewGuid(), leaving As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE EquipmentServiceAssignedItem (GUID uniqueidentifier NOT NULL PRIMARY KEY, EquipmentServiceItemGUID uniqueidentifier NULL, Delete_Date datetime NULL);
            INSERT INTO EquipmentServiceAssignedItem VALUES (NEWID(), '{0}', DATEADD(day, -30, GETDATE())), (NEWID(), '{1}', NULL), (NEWID(), '{2}', DATEADD(day, 30, GETDATE()))", returned, held, leaving))
        m_db.CreateView(New View.EquipmentServiceItemInUse)

        Dim inUse = "SELECT COUNT(*) FROM EquipmentServiceItemInUse WHERE EquipmentServiceItemGUID = '{0}'"
        Assert.Equal(Of Object)(0, Execute(String.Format(inUse, returned)))
        Assert.Equal(Of Object)(1, Execute(String.Format(inUse, held)))
        Assert.Equal(Of Object)(1, Execute(String.Format(inUse, leaving)))
    End Sub

    ''' <summary>
    ''' In a chain top, middle, bottom the bottom organization is listed under its grandparent too.
    ''' </summary>
    <Fact>
    Public Sub AnOrganizationIsListedUnderItsGrandparent()
        Dim top As Guid = Guid.NewGuid(), middle As Guid = Guid.NewGuid(), bottom As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE OrgData (GUID uniqueidentifier NOT NULL PRIMARY KEY, ParentGUID uniqueidentifier NULL);
            INSERT INTO OrgData VALUES ('{0}', NULL), ('{1}', '{0}'), ('{2}', '{1}')", top, middle, bottom))
        m_db.CreateView(New View.OrganizationDescendantList)

        Assert.Equal(Of Object)(1, Execute(String.Format("SELECT COUNT(*) FROM OrganizationDescendantList WHERE ParentOrganizationGUID = '{0}' AND ChildOrganizationGUID = '{1}'", top, bottom)))
    End Sub

    ''' <summary>
    ''' An assigned AS5300 set shows the building, floor, room and jack of its assignment's
    ''' connectivity.
    ''' </summary>
    <Fact>
    Public Sub AnAS5300SetShowsItsAssignmentsLocation()
        Dim phone As Guid = Guid.NewGuid(), assignment As Guid = Guid.NewGuid(), building As Guid = Guid.NewGuid(), billed As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE AS5300Phone (GUID uniqueidentifier NOT NULL PRIMARY KEY, User_Directory_Number nvarchar(30) NULL, SwitchGUID uniqueidentifier NULL);
            CREATE TABLE Assignment (GUID uniqueidentifier NOT NULL PRIMARY KEY, AS5300SetGUID uniqueidentifier NULL);
            CREATE TABLE Connectivity (AssignmentGUID uniqueidentifier NULL, BuildingGUID uniqueidentifier NULL, Floor nvarchar(20) NULL, Room nvarchar(20) NULL, Jack nvarchar(20) NULL);
            CREATE TABLE BilledAssignment (GUID uniqueidentifier NOT NULL PRIMARY KEY, Item_Number_or_Name nvarchar(50) NULL, Item_Type tinyint NULL);
            CREATE TABLE BilledAssignmentAccounts (BilledAssignmentGUID uniqueidentifier NULL, SiteGUID uniqueidentifier NULL, OrganizationGUID uniqueidentifier NULL, SubscriberGUID uniqueidentifier NULL, Billing_Start_Date datetime NULL);
            INSERT INTO AS5300Phone VALUES ('{0}', '5551234', NULL);
            INSERT INTO Assignment VALUES ('{1}', '{0}');
            INSERT INTO Connectivity VALUES ('{1}', '{2}', '2', '201', 'J7');
            INSERT INTO BilledAssignment VALUES ('{3}', '5551234', 31)", phone, assignment, building, billed))
        m_db.CreateView(New View.SP_SetAS5300)

        Assert.Equal(Of Object)(building, Execute(String.Format("SELECT BuildingGUID FROM SP_SetAS5300 WHERE GUID = '{0}'", phone)))
        Assert.Equal(Of Object)("J7", Execute(String.Format("SELECT Jack FROM SP_SetAS5300 WHERE GUID = '{0}'", phone)))
    End Sub

End Class
