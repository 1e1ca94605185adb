' Seeds a user, a profile, the user's link to that profile and the profile's link to one switch.
' It then signs the user in through StandardActions.LoadUserPrivileges and checks that the result
' carries the user's GUID and that switch.
Imports Unique.Framework.Security.Data

''' <summary>
''' Sign-in of a Windows user who has a profile: the profile's switches are read from the table
''' that the schema (016), and so the database creator, names (Profile_Switch_Associations).
''' </summary>
Public Class SignInProfileTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' The switch table's name comes from the ProfileSwitchAssociation schema class, while the
        ' insert below writes to Profile_Switch_Associations by name, so the two must agree for
        ' the seeding to work.
        db.CreateTables("User_Main", "UserProfileAssoc", "UserBetaFeature", "Profile_Main", "ProfileActionAssoc", "ProfileMenuAssoc", "ProfileSiteAssoc", "ProfileOrgAssoc", New Unique.CAIRS.Common.Schema.ProfileSwitchAssociation().TableName, "Profile_Work_Center_Association")
    End Sub

    <Fact>
    Public Sub SignInReadsTheProfilesSwitchesFromTheTableTheCreatorMakes()
        Dim user As Guid = Guid.NewGuid, profile As Guid = Guid.NewGuid, switchGuid As Guid = Guid.NewGuid
        ' In the format string, {0} is the user, {1} the profile and {2} the switch; the user is
        ' enabled and linked at precedence level 1.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO User_Main (GUID, User_Name, Disabled, New_Unauthorized_User) VALUES ('{0}', 'clerk.one', 0, 0);" &
            "INSERT INTO Profile_Main (GUID, Profile_Name, Disabled) VALUES ('{1}', 'Clerks', 0);" &
            "INSERT INTO UserProfileAssoc (GUID, UserGUID, ProfileGUID, PrecedenceLevel) VALUES (NEWID(), '{0}', '{1}', 1);" &
            "INSERT INTO Profile_Switch_Associations (GUID, ProfileGUID, SwitchGUID, Grant_SMA_Permission) VALUES (NEWID(), '{1}', '{2}', 1)", user, profile, switchGuid))

        Dim signedIn = StandardActions.LoadUserPrivileges("clerk.one", False)

        Assert.Equal(user, signedIn.UserGUID)
        Assert.Contains(switchGuid, signedIn.Switches)
    End Sub

End Class
