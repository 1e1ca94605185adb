Imports Unique.CAIRS.Common.Schema

Public Class SetTypeBySwitchViewTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    ''' <summary>
    ''' One view object asked for its text twice (the generator reads it, then its fields): the view
    ''' made from the second text still gives a switch's set type row that switch's GUID.
    ''' </summary>
    <Fact>
    Public Sub TextAskedTwiceKeepsTheSwitchGuid()
        Dim setType As Guid = Guid.NewGuid(), bySwitch As Guid = Guid.NewGuid(), sw As Guid = Guid.NewGuid()
        StandInDatabase.Execute(m_db.ConnectionString, String.Format("CREATE TABLE SetType (GUID uniqueidentifier NOT NULL PRIMARY KEY, Set_Type_Name nvarchar(50), Hidden bit);
            CREATE TABLE SetTypeBySwitchType (GUID uniqueidentifier NOT NULL PRIMARY KEY, SetTypeGUID uniqueidentifier, SwitchType tinyint);
            CREATE TABLE Switch (GUID uniqueidentifier NOT NULL PRIMARY KEY, Switch_Type tinyint);
            CREATE TABLE SetTypeVirtualButton (GUID uniqueidentifier NOT NULL PRIMARY KEY, SetTypeBySwitchTypeGUID uniqueidentifier);
            INSERT INTO SetType VALUES ('{0}', 'Desk', 0);
            INSERT INTO SetTypeBySwitchType VALUES ('{1}', '{0}', 5);
            INSERT INTO Switch VALUES ('{2}', 5);
            INSERT INTO SetTypeVirtualButton VALUES (NEWID(), '{1}')", setType, bySwitch, sw))
        Dim view As New View.SetTypeBySwitchGUID
        Assert.NotEmpty(view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer))
        m_db.CreateView(view)

        Assert.Equal(sw, StandInDatabase.Execute(m_db.ConnectionString, "SELECT SwitchGUID FROM SetTypeBySwitchGUID WHERE GUID = '" & setType.ToString() & "'"))
    End Sub

End Class
