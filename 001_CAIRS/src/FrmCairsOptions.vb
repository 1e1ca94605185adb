' Lets the user choose how the client starts and which menu entries act as home page and start
' menu, all held in the object CairsOptionUtility.CairsOption returns. The constructor first
' collects the visible, keyed menu entries into m_menuItems and fills both combo boxes from it in
' the same order. It then shows the stored values. That shared order lets a combo index stand for
' a menu item, both when a stored key is selected and when OK reads the choice back before
' SaveOption stores it.
Option Strict On
Option Explicit On
Imports CAIRS.CairsOptions

''' <summary>
''' The client's options dialog (main window: Options): where the client opens at start
''' (CairsOption.StartOption: the home page, the last visited screen or a chosen menu) and
''' which menu entries are the home page and the chosen start menu. OK stores them in the local
''' options file (CairsOptionUtility.SaveOption); Cancel leaves them unchanged.
''' </summary>
Public Class FrmCairsOptions
    Inherits Form

    Private ReadOnly rdoHomePage As New RadioButton With {.Text = "Open the home page", .AutoSize = True}
    Private ReadOnly rdoLastVisited As New RadioButton With {.Text = "Open the last visited screen", .AutoSize = True}
    Private ReadOnly rdoCustomMenu As New RadioButton With {.Text = "Open this menu:", .AutoSize = True}
    Private ReadOnly cboHomePage As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 360}
    Private ReadOnly cboCustomMenu As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 360}
    ''' <summary>
    ''' WithEvents lets btnOK_Click handle the click. Unlike Cancel, OK has no DialogResult, so the
    ''' dialog stays open until the handler has saved and set one.
    ''' </summary>
    Private WithEvents btnOK As New Button With {.Text = "OK"}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    ''' <summary>The menu entries that open a form, by full path.</summary>
    Private ReadOnly m_menuItems As New List(Of Unique.Utilities.Menu.MenuItem)

    Public Sub New()
        Text = "Options"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        ' Enter runs btnOK_Click. Esc presses Cancel, whose DialogResult closes the dialog without
        ' writing any option.
        AcceptButton = btnOK
        CancelButton = btnCancel

        Dim layout As New TableLayoutPanel With {.ColumnCount = 1, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8)}
        layout.Controls.Add(New Label With {.Text = "At start:", .AutoSize = True})
        ' The three radio buttons share the layout panel as their parent, so checking one unchecks
        ' the others.
        layout.Controls.Add(rdoHomePage)
        layout.Controls.Add(rdoLastVisited)
        layout.Controls.Add(rdoCustomMenu)
        layout.Controls.Add(cboCustomMenu)
        layout.Controls.Add(New Label With {.Text = "Home page:", .AutoSize = True})
        layout.Controls.Add(cboHomePage)
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
        buttons.Controls.Add(btnCancel)
        buttons.Controls.Add(btnOK)
        layout.Controls.Add(buttons)
        Controls.Add(layout)

        ' The menu list must exist before ShowOptions, because SelectMenu looks keys up by index
        ' in m_menuItems.
        LoadMenuItems()
        ShowOptions(CairsOptionUtility.CairsOption)
    End Sub

    Private Sub LoadMenuItems()
        Dim mainMenu As CAIRSMenu = CAIRS.Main.Menu
        ' With no loaded menu both combo boxes stay empty, so OK keeps whatever menus were stored
        ' before.
        If mainMenu Is Nothing OrElse mainMenu.Menu Is Nothing Then Return
        AddMenuItems(mainMenu.Menu.RootMenu)
        ' Both combos get the same entries in the same order, so index i in either one is
        ' m_menuItems(i).
        For Each item As Unique.Utilities.Menu.MenuItem In m_menuItems
            cboHomePage.Items.Add(item.FullPath)
            cboCustomMenu.Items.Add(item.FullPath)
        Next
    End Sub

    Private Sub AddMenuItems(ByVal parent As Unique.Utilities.Menu.MenuItem)
        If parent Is Nothing Then Return
        ' A hidden or keyless entry is left out, but its children are still walked below, so a
        ' visible child of a hidden folder is listed. The order is depth-first, with each parent
        ' before its children.
        If Not parent.Hidden AndAlso Not String.IsNullOrEmpty(parent.Key) Then m_menuItems.Add(parent)
        If parent.SubMenu Is Nothing Then Return
        For Each child As Unique.Utilities.Menu.MenuItem In parent.SubMenu.MenuList
            AddMenuItems(child)
        Next
    End Sub

    Private Sub ShowOptions(ByVal options As CairsOption)
        If options Is Nothing Then options = New CairsOption
        Select Case options.StartOption
            Case CairsOption.StartOptionType.HomePage : rdoHomePage.Checked = True
            Case CairsOption.StartOptionType.CustomMenu : rdoCustomMenu.Checked = True
            Case Else : rdoLastVisited.Checked = True
        End Select
        SelectMenu(cboHomePage, options.HomePage)
        SelectMenu(cboCustomMenu, options.CustomMenu)
    End Sub

    Private Sub SelectMenu(ByVal combo As ComboBox, ByVal menu As MenuOption)
        If menu Is Nothing Then Return
        For i As Integer = 0 To m_menuItems.Count - 1
            ' Keys match ignoring case and the first match wins. A key that is not found leaves
            ' the combo with no selection, and ChosenMenu then keeps the stored menu.
            If String.Equals(m_menuItems(i).Key, menu.MenuKey, StringComparison.OrdinalIgnoreCase) Then
                combo.SelectedIndex = i
                Return
            End If
        Next
    End Sub

    Private Function ChosenMenu(ByVal combo As ComboBox, ByVal current As MenuOption) As MenuOption
        ' With no selection the stored MenuOption is returned unchanged, so a saved menu missing
        ' from the list survives OK.
        If combo.SelectedIndex < 0 Then Return current
        Dim item As Unique.Utilities.Menu.MenuItem = m_menuItems(combo.SelectedIndex)
        ' The view is kept while the same menu stays chosen.
        If current IsNot Nothing AndAlso String.Equals(current.MenuKey, item.Key, StringComparison.OrdinalIgnoreCase) Then Return current
        Return MenuOption.GetFromMenuItem(item)
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The choices are written into the object this property returns, and SaveOption is then
        ' called with no argument to store it.
        Dim options As CairsOption = CairsOptionUtility.CairsOption
        If rdoHomePage.Checked Then
            options.StartOption = CairsOption.StartOptionType.HomePage
        ElseIf rdoCustomMenu.Checked Then
            options.StartOption = CairsOption.StartOptionType.CustomMenu
        Else
            options.StartOption = CairsOption.StartOptionType.LastVisited
        End If
        options.HomePage = ChosenMenu(cboHomePage, options.HomePage)
        options.CustomMenu = ChosenMenu(cboCustomMenu, options.CustomMenu)
        CairsOptionUtility.SaveOption()
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
