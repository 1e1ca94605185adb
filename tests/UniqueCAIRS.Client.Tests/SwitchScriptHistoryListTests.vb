Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The switch's script history windows (FrmSwitchScriptHistory): a window opened on the detailed list keeps
''' loading that list when a plain history window was opened after it.
''' </summary>
<Collection("WinForms")>
Public Class SwitchScriptHistoryListTests

    <Fact>
    Public Sub ADetailedHistoryKeepsItsListAfterAPlainOneWasOpened()
        Using detail As New CAIRS.FrmSwitchScriptHistory("Detail"), plain As New CAIRS.FrmSwitchScriptHistory(), grid As New UltraGrid
            Dim actionSet = DirectCast(GetType(CAIRS.FrmGenericListDetails).GetField("m_actionSet", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(detail), UniqueActionSet)

            ' The detailed window's tree, as its LoadData makes it.
            GetType(CAIRS.FrmSwitchScriptHistory).GetMethod("CreateTreeController_AfterTreeControllerCreated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(detail, {New UniqueGridTreeController(grid, actionSet), actionSet})

            Assert.Equal("SwitchScriptHistory.LIST.Detail", actionSet.ListActionKey)
        End Using
    End Sub

End Class
