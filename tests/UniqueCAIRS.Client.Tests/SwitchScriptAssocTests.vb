Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The switch type's script association window (frm_SwitchScriptAssoc): a Check All that the user has not saved
''' makes the window ask before it closes.
''' </summary>
<Collection("WinForms")>
Public Class SwitchScriptAssocTests

    <Fact>
    Public Sub ClosingAfterCheckAllAsksToSaveTheChange()
        Dim asked As New List(Of String)
        Dim record As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(a) asked.Add(a.Message)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, record
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using window As New CAIRS.frm_SwitchScriptAssoc(1), closer As New Timer With {.Interval = 100}
                ' The scripts of the switch type as the window's list shows them: none assigned yet.
                Dim scripts As New DataTable("SwitchScriptAssociation")
                scripts.Columns.Add("Script_Name", GetType(String))
                scripts.Columns.Add("IsAssigned", GetType(Integer))
                scripts.Rows.Add("Backup", 0)
                scripts.Rows.Add("Restart", 0)
                Dim grid = DirectCast(GetType(CAIRS.frm_SwitchScriptAssoc).GetProperty("grdScriptAssoc", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(window), Infragistics.Win.UltraWinGrid.UltraGrid)
                grid.DataSource = scripts
                GetType(CAIRS.frm_SwitchScriptAssoc).GetMethod("checkAll", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(window, Nothing)
                Assert.Equal({1, 1}, scripts.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("IsAssigned"))))

                ' The question is a Yes/No box: answered as a user closing it would.
                AddHandler closer.Tick, Sub(s, e)
                                            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                                f.Close()
                                            Next
                                        End Sub
                closer.Start()
                GetType(CAIRS.frm_SwitchScriptAssoc).GetMethod("frm_SwitchScriptAssoc_FormClosing", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(window, {window, New FormClosingEventArgs(CloseReason.UserClosing, False)})

                Assert.Equal({"Some of data has changed. Do you want to save the changes?"}, asked)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, record
        End Try
    End Sub

End Class
