' Checks that deleting the hunt group of a multi-line hunt pilot set built in memory, with one
' blank member row, returns True while message boxes are suppressed.
Imports Unique.CAIRS.Common.Schema.SetManagementDerived

''' <summary>Deleting the hunt group records of a multi-line hunt group set (MultilineHuntManagement.Delete).</summary>
Public Class MultilineHuntDeleteTests

    <Fact>
    Public Sub DeletingTheHuntGroupOfASetNotYetSavedSucceeds()
        ' The previous setting is saved so that Finally restores it even when the assertion fails,
        ' leaving other tests unaffected.
        Dim suppress As Boolean = CAIRS.DisplayMessage.SuppressMessages
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using pilot As New CAIRS.ConfiguredSetEWSDMultiLineHunt(Guid.Empty, ConfigurationType.MultiLineHuntPrimary)
                Dim members As New DataSet
                ' A single blank row gives Delete a member table that is not empty.
                members.Tables.Add(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.TblName).Rows.Add()
                pilot.MLHG.MemberData = members
                Assert.True(pilot.MLHG.Delete())
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = suppress
        End Try
    End Sub

End Class
