' Lists one test per leaf menu item when the form is built, then on Run reads each row's check
' boxes back into its AutomatedTest and drives the application through GroupNavControl. Each
' step's outcome is logged, and the passes and failures are counted. m_suite holds the tests keyed
' by menu key, and m_paths holds the display path for the same keys. Each grid row's Tag points at
' its test. LoadTests runs inside the constructor, so Main.Menu must already be loaded when the
' form is created, or the grid stays empty.
Imports Unique.Utilities.Menu

''' <summary>
''' Runs menu tests (AutomatedTest): for each menu item picked, opens its form from the menu, shows
''' each of the form's views, and opens the first record of its list, and logs what passed and what
''' failed. The list offers every menu item that opens a form (no sub-menus).
''' </summary>
Public Class FrmAutomatedTest
    Inherits Form

    ''' <summary>
    ''' Keys are compared ignoring case, so two menu items whose keys differ only in case share one
    ''' test, and the first one found keeps it.
    ''' </summary>
    Private ReadOnly m_suite As New AutomatedTestSuite With {.AutomatedTests = New Dictionary(Of String, AutomatedTest)(StringComparer.OrdinalIgnoreCase)}
    ''' <summary>
    ''' Filled alongside m_suite, so every test key has a path; LoadTests and btnRun_Click index it
    ''' without checking.
    ''' </summary>
    Private ReadOnly m_paths As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Private ReadOnly grdTests As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoGenerateColumns = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Private ReadOnly txtLog As New TextBox With {.Dock = DockStyle.Bottom, .Height = 160, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .BackColor = SystemColors.Window}
    Private WithEvents btnRun As New Button With {.Text = "&Run Tests", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private WithEvents btnAll As New Button With {.Text = "Check &All", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
    Private ReadOnly btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        MyBase.New()
        Me.Text = "Automated Test"
        Me.ClientSize = New Size(760, 620)
        Me.StartPosition = FormStartPosition.CenterScreen

        grdTests.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Menu", .HeaderText = "Menu", .ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        grdTests.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Navigate", .HeaderText = "Open", .Width = 60})
        grdTests.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "ShowAll", .HeaderText = "All Views", .Width = 70})
        grdTests.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "OpenRecord", .HeaderText = "Open Record", .Width = 80})

        Dim buttonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnAll.SetBounds(8, 7, 90, 26)
        ' Placed from the 760-wide client edge: Close at x 672 and Run at x 564, both anchored
        ' right so they follow resizes.
        btnClose.SetBounds(Me.ClientSize.Width - 88, 7, 80, 26)
        btnRun.SetBounds(Me.ClientSize.Width - 196, 7, 100, 26)
        buttonPanel.Controls.AddRange(New Control() {btnAll, btnRun, btnClose})
        ' The fill grid is added first so the bottom-docked log and button panel added after it
        ' claim their edges before the grid takes the remaining space.
        Me.Controls.Add(grdTests)
        Me.Controls.Add(txtLog)
        Me.Controls.Add(buttonPanel)
        Me.CancelButton = btnClose
        AddHandler btnClose.Click, Sub() Me.Close()

        LoadTests()
    End Sub

    ''' <summary>Lists a test for each menu item that opens a form, under its menu path.</summary>
    Private Sub LoadTests()
        ' With no menu loaded, nothing is listed and Run has no rows to process.
        If Main.Menu Is Nothing Then Exit Sub
        AddTests(Main.Menu.Menu.RootMenu.SubMenu, "Cairs.Net")
        For Each test As AutomatedTest In m_suite.AutomatedTests.Values
            grdTests.Rows.Add(m_paths(test.MenuKey), test.IsNavigateToMenu, test.IsShowAll, test.IsOpenRecord)
            ' Links the row to its test; btnRun_Click casts the Tag back to reach the test.
            grdTests.Rows(grdTests.Rows.Count - 1).Tag = test
        Next
    End Sub

    Private Sub AddTests(ByVal subMnu As MenuGroup, ByVal path As String)
        If subMnu Is Nothing Then Exit Sub
        ' Depth-first walk in which items with no sub-menu, or an empty one, become tests, and the
        ' others recurse with their path extended by " > " and their name.
        For j As Integer = 0 To subMnu.Count - 1
            Dim mnu As MenuItem = subMnu.Item(j)
            Dim myPath As String = path & " > " & mnu.Name
            If mnu.SubMenu Is Nothing OrElse mnu.SubMenu.Count = 0 Then
                If Not m_suite.AutomatedTests.ContainsKey(mnu.Key) Then
                    m_suite.AutomatedTests.Add(mnu.Key, New AutomatedTest With {.MenuKey = mnu.Key})
                    m_paths(mnu.Key) = myPath
                End If
            Else
                AddTests(mnu.SubMenu, myPath)
            End If
        Next
    End Sub

    Private Sub btnAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAll.Click
        For Each row As DataGridViewRow In grdTests.Rows
            ' Only the Open column is checked; All Views and Open Record keep their values.
            row.Cells("Navigate").Value = True
        Next
    End Sub

    ''' <summary>Runs the checked tests in the order listed and logs each result.</summary>
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click
        ' Commits a check box still being edited, so its new value is read below.
        grdTests.EndEdit()
        txtLog.Clear()
        Dim passed As Integer = 0
        Dim failed As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Try
            For Each row As DataGridViewRow In grdTests.Rows
                Dim test As AutomatedTest = DirectCast(row.Tag, AutomatedTest)
                ' A cell never set holds Nothing, and If turns it into False before CBool.
                test.IsNavigateToMenu = CBool(If(row.Cells("Navigate").Value, False))
                test.IsShowAll = CBool(If(row.Cells("ShowAll").Value, False))
                test.IsOpenRecord = CBool(If(row.Cells("OpenRecord").Value, False))
                ' Rows with no box checked are skipped and are counted neither as passed nor as
                ' failed.
                If Not (test.IsNavigateToMenu OrElse test.IsShowAll OrElse test.IsOpenRecord) Then Continue For

                Dim message As String = Nothing
                If RunTest(test, message) Then
                    passed += 1
                    Log("PASS " & m_paths(test.MenuKey))
                Else
                    failed += 1
                    Log("FAIL " & m_paths(test.MenuKey) & ": " & message)
                End If
            Next
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Log(String.Format("{0} passed, {1} failed.", passed, failed))
    End Sub

    ''' <summary>
    ''' Opens the test's menu form, then (IsShowAll) shows each of its views and (IsOpenRecord)
    ''' opens the first record of its list. False with the reason when a step fails.
    ''' </summary>
    Private Function RunTest(ByVal test As AutomatedTest, ByRef message As String) As Boolean
        Try
            ' The form is always opened first, even when only All Views or Open Record is checked.
            If Not GroupNavControl.OpenFormFromMenuKey(test.MenuKey) Then
                message = "the menu item could not be opened."
                Return False
            End If
            ' Lets pending window messages run so the opened form is in place before
            ' ActiveMenuForm is read.
            Application.DoEvents()
            Dim frm As CAIRSMenuForm = GroupNavControl.ActiveMenuForm
            If frm Is Nothing Then
                message = "no menu form is shown."
                Return False
            End If

            If test.IsShowAll Then
                ' The keys are copied first, so the loop does not walk the live collection while
                ' views change.
                For Each viewKey As String In frm.Views.Keys.ToList()
                    frm.ChangeView(viewKey)
                    Application.DoEvents()
                Next
            End If

            If test.IsOpenRecord Then
                Dim frmList As CAIRSMenuListForm = TryCast(frm, CAIRSMenuListForm)
                ' Only list forms supply a select-record action; any other form gets an empty key
                ' and fails with the message below.
                Dim selectKey As String = If(frmList Is Nothing, String.Empty, CAIRSMenuListForm.MenuListHelper.KeyOf(frmList.Settings.ActionItems.SelectRecord))
                Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = frm.GetUltraGrid()
                If String.IsNullOrEmpty(selectKey) OrElse grid Is Nothing Then
                    message = "the form has no records to open."
                    Return False
                End If
                If grid.Rows.Count = 0 Then
                    message = "the list has no rows."
                    Return False
                End If
                ' The first row is made active and selected because the list's select action is
                ' enabled for a selected row.
                grid.ActiveRow = grid.Rows(0)
                grid.Rows(0).Selected = True
                frm.PerformAction(selectKey)
                Application.DoEvents()
            End If
            Return True
        Catch ex As Exception
            message = ex.Message
            Return False
        End Try
    End Function

    Private Sub Log(ByVal line As String)
        txtLog.AppendText(line & Environment.NewLine)
    End Sub

End Class
