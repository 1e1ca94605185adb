' Checks that the archive wizard's history save writes an ArchiveHistory row carrying the record
' count held on the form, and leaves the form's failure flag unset. The test runs on a fresh
' database with a system administrator put into ApplicationData.Privileges, and the Finally block
' puts the earlier privileges back whatever the outcome.
Imports System.Data.SqlClient
Imports Unique.Framework.SystemSetting.Data
Imports System.Reflection

''' <summary>The call record archive wizard (Frm_SettingsArchive): the history row written when the wizard finishes.</summary>
<Collection("User settings")>
Public Class SettingsArchiveTests

    <Fact>
    Public Sub FinishingAnArchiveWritesItsHistoryRow()
        ' Kept so the Finally block can restore the process-wide privileges that later tests read.
        Dim signedIn = ApplicationData.Privileges
        Using db As New SignedInTestDatabase("ArchiveHistory", "UCE_CallTypes")
            ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
            Try
                db.Execute(db.ConnectionString, "ALTER TABLE ArchiveHistory ADD PRIMARY KEY (GUID)")
                Using frm As New CAIRS.Frm_SettingsArchive(Nothing)
                    ' Five call records matched the wizard's dates and call types.
                    Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                    ' The save reads this private count, so setting it by reflection gives the row
                    ' a known value, 5, to check for below.
                    GetType(CAIRS.Frm_SettingsArchive).GetField("m_NumberOfRecords", flags).SetValue(frm, 5)

                    GetType(CAIRS.Frm_SettingsArchive).GetMethod("SaveNewArchiveHistory", flags).Invoke(frm, Nothing)

                    Assert.False(CBool(GetType(CAIRS.Frm_SettingsArchive).GetField("m_historySaveFailed", flags).GetValue(frm)))
                End Using
                Using c As New SqlConnection(db.ConnectionString)
                    c.Open()
                    ' ExecuteScalar returns the first column of the first row, which should be the
                    ' 5 set on the form.
                    Assert.Equal(5, CInt(New SqlCommand("SELECT Number_Of_Records FROM ArchiveHistory", c).ExecuteScalar()))
                End Using
            Finally
                ApplicationData.Privileges = signedIn
            End Try
        End Using
    End Sub

End Class
