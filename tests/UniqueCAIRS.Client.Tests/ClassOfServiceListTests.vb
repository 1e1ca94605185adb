' The test signs in a system administrator by swapping ApplicationData.Privileges and restores the
' old value in Finally. It seeds a SignedInTestDatabase with one switch and one class of service,
' then loads FrmClassOfService for that switch. It renames the row through the tree controller,
' saves, and reads the table back over a direct SqlConnection to confirm the new name was written.
Imports System.Data.SqlClient
Imports Unique.Framework.SystemSetting.Data

''' <summary>A switch's Class of Service list (FrmClassOfService): a class of service renamed in the list and saved.</summary>
<Collection("User settings")>
Public Class ClassOfServiceListTests

    <Fact>
    Public Sub ARenamedClassOfServiceIsSavedAndTheSaveSucceeds()
        Dim signedIn = ApplicationData.Privileges
        Using db As New SignedInTestDatabase("Switch", "SwitchClassOfService", "ClassOfServiceName"), frm As New CAIRS.FrmClassOfService()
            ' The replaced privileges last only for this test.
            ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
            Try
                ' The save writes the row by its key, as the database creator (003) makes it.
                db.Execute(db.ConnectionString, "ALTER TABLE SwitchClassOfService ADD PRIMARY KEY (GUID)")
                Dim switch As Guid = Guid.NewGuid
                db.Execute(db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name) VALUES ('" & switch.ToString & "', 'Switch21')")
                db.Execute(db.ConnectionString, "INSERT INTO SwitchClassOfService (GUID, SwitchGUID, Class_Of_Service) VALUES ('" & Guid.NewGuid.ToString & "', '" & switch.ToString & "', 'COS1')")
                Assert.True(frm.LoadData(switch))

                ' Editing the root row of the tree is what makes the save write an update.
                frm.TreeController.RootRowsCollection(0)("Class_Of_Service") = "COS2"

                Assert.True(frm.SaveData())
                Using c As New SqlConnection(db.ConnectionString)
                    c.Open()
                    ' The table holds a single row, so ExecuteScalar reads the renamed class of
                    ' service.
                    Assert.Equal("COS2", New SqlCommand("SELECT Class_Of_Service FROM SwitchClassOfService", c).ExecuteScalar())
                End Using
            Finally
                ApplicationData.Privileges = signedIn
            End Try
        End Using
    End Sub

End Class
