' A test utility form that prints the application's menu tree into the log text box, by
' depth-first recursion from the root menu's submenu group. One walk writes each item as a
' "Cairs.Net > … > Name" path. The other writes rows of key, derived shortcut and name. It can
' also open the automated test window or start a query test, which shows its result and progress
' in an HTML box. Progress is polled by chained asynchronous controller requests until that box is
' closed.
Imports Unique.CAIRS.CAIRSMain.CairsMain
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework.Testing
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmTestUtilityMenu

  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(e)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Public Overrides Sub SetDefaultActions()

  End Sub

  Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
    Return False
  End Function

  Private Sub btnGenNavCrud_Click(sender As Object, e As EventArgs) Handles btnGenNavCrud.Click
    DoMenuDFS()
  End Sub

  Public Sub DoMenuDFS()
    Dim output As String = ""
    ' The output string is passed ByRef so every recursive call appends to the same text, in
    ' depth-first order.
    DoAddMenuItem(Main.Menu.Menu.RootMenu.SubMenu, output)
    txtLog.Text = output
  End Sub

  Private Sub DoAddMenuItem(ByVal subMnu As MenuGroup, ByRef op As String, Optional ByVal path As String = "Cairs.Net")
    ' A null or empty group ends the recursion, so leaf items add only their own line.
    If subMnu Is Nothing OrElse subMnu.Count = 0 Then
      Exit Sub
    End If

    For j As Integer = 0 To subMnu.Count - 1
      Dim mnu As Unique.Utilities.Menu.MenuItem = subMnu.Item(j)

      ' An item "File" under the root gives "Cairs.Net > File", and its child "Open" then gives
      ' "Cairs.Net > File > Open".
      Dim myPath As String = GetPath(path, mnu.Name)
      op &= vbCrLf & myPath

      DoAddMenuItem(mnu.SubMenu, op, myPath)
    Next
  End Sub

  Private Function GetPath(ParamArray frags() As String) As String
    Dim output As String = ""
    For Each frag As String In frags
      ' Is compares references, so the " > " separator is left out only for the instance held in
      ' frags(0).
      If Not frag Is frags(0) Then
        output &= " > "
      End If
      output &= frag
    Next

    Return output
  End Function

  Private Sub btnAutomatedTest_Click(sender As Object, e As EventArgs) Handles btnAutomatedTest.Click
    Dim frm As New FrmAutomatedTest()
    frm.Show()
  End Sub

  Private Sub btnNavKeys_Click(sender As Object, e As EventArgs) Handles btnNavKeys.Click
    DoKey_MenuDFS()
  End Sub

  Public Sub DoKey_MenuDFS()
    Dim output As String = ""
    DoKey_AddMenuItem(Main.Menu.Menu.RootMenu.SubMenu, output)
    txtLog.Text = output
  End Sub

  Private Sub DoKey_AddMenuItem(ByVal subMnu As MenuGroup, ByRef op As String)
    If subMnu Is Nothing OrElse subMnu.Count = 0 Then
      Exit Sub
    End If

    For j As Integer = 0 To subMnu.Count - 1
      Dim mnu As Unique.Utilities.Menu.MenuItem = subMnu.Item(j)

      ' Tab-separated columns keep each row aligned as key, abbreviation, name.
      op &= vbCrLf & mnu.Key & vbTab & GetKeyboardShortcutFromMenu(mnu) & vbTab & mnu.Name

      DoKey_AddMenuItem(mnu.SubMenu, op)
    Next
  End Sub

  Private Function GetKeyboardShortcutFromMenu(ByVal mnu As Unique.Utilities.Menu.MenuItem) As String
    Dim oldKey As String = mnu.Name
    ' The abbreviation is the first character of each space-separated word, so "Open Recent Files"
    ' gives "ORF".
    Dim frags() As String = mnu.Name.Split(" "c)
    Dim output As String = ""
    For Each frag As String In frags
      output &= frag.Chars(0)
    Next
    Return output
  End Function

  Private Sub btnObjectStorage_Click(sender As Object, e As EventArgs) Handles btnObjectStorage.Click

  End Sub

  Private Sub btnQueryTest_Click(sender As Object, e As EventArgs) Handles btnQueryTest.Click
    Dim tx As New HtmlBox()
    tx.ShowMenuBar = True
    tx.HtmlText = "Running tests..."
    tx.Text = "Query Test Report"
    tx.Width = 500
    tx.Height = 400
    tx.Show()

    Dim state As New ModelState("TestingFramework.SELECT")
    ' When the query completes, its "ReturnValue" string replaces the placeholder HTML and the
    ' window is maximized.
    WinController.TransferControlAsync(state, Sub(s As Object, returnModel As ModelState)
                                                tx.HtmlText = returnModel.GetValueFromHash(Of String)("ReturnValue")
                                                tx.WindowState = FormWindowState.Maximized
                                              End Sub)

    ' Polling starts right after the query is dispatched, without waiting for it to finish.
    DoCheckProgress(tx)
  End Sub

  Private Sub DoCheckProgress(ByVal frmHtmlBox As HtmlBox)
    Dim state As New ModelState("TestingFramework.SELECT.CheckProgress")
    WinController.TransferControlAsync(state, Sub(s As Object, returnModel As ModelState)
                                                Dim e As QueryTestEventArgs = returnModel.GetValueFromHash(Of QueryTestEventArgs)("ReturnValue")
                                                ' A closed or disposed box stops the chain.
                                                ' Otherwise each reply shows its progress report and
                                                ' issues the next request.
                                                If frmHtmlBox Is Nothing OrElse frmHtmlBox.IsDisposed Then
                                                  'do nothing
                                                Else
                                                  frmHtmlBox.HtmlText = e.HtmlProgressReport
                                                  DoCheckProgress(frmHtmlBox)
                                                End If
                                              End Sub)
  End Sub
End Class

Public Class TestPOCO
  Property ID As Integer
  Property Name As String
End Class
