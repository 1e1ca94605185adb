' Checks that SimpleDropdown, bound to a two-item list and activated on a grid cell holding "Lob",
' keeps only the matching item after a key is released in the grid. CellOwner is a minimal
' IValueListOwner: it returns the grid as both control and edit control, and its notifications do
' nothing.
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>The simple drop-down list of a grid cell (SimpleDropdown), filtered by what is typed in the cell.</summary>
<Collection("WinForms")>
Public Class SimpleDropdownTests

    ''' <summary>The grid cell that activates the list.</summary>
    Private Class CellOwner
        Implements IValueListOwner
        Public Grid As UltraGrid
        Public ReadOnly Property Control As Control Implements IValueListOwner.Control
            Get
                Return Grid
            End Get
        End Property
        Public ReadOnly Property EditControl As Control Implements IValueListOwner.EditControl
            Get
                Return Grid
            End Get
        End Property
        Public Sub OnSelectedItemChanged() Implements IValueListOwner.OnSelectedItemChanged
        End Sub
        Public Sub OnSelectionChangeCommitted() Implements IValueListOwner.OnSelectionChangeCommitted
        End Sub
        Public Sub OnCloseUp() Implements IValueListOwner.OnCloseUp
        End Sub
    End Class

    <Fact>
    Public Sub TypingInTheCellKeepsTheItemsThatHoldTheText()
        Dim sets As New DataTable("Sets")
        sets.Columns.Add("Location", GetType(String))
        ' This is the cell's text. "Lob" appears in "Lobby" but not in "Office", so one of the two
        ' items should remain.
        sets.Rows.Add("Lob")
        Dim list As New DataTable
        list.Columns.Add("ValueKEY", GetType(String))
        list.Columns.Add("DataVALUE", GetType(String))
        list.Rows.Add("1", "Lobby")
        list.Rows.Add("2", "Office")

        Using form As New Form, grid As New UltraGrid With {.Dock = DockStyle.Fill}, dropdown As New CAIRS.SimpleDropdown
            form.Controls.Add(grid)
            form.Controls.Add(dropdown)
            grid.DataSource = sets
            ' The form is shown and its events are pumped so that the grid binds its data source
            ' and has Rows(0) before a cell is made active.
            form.Show()
            Application.DoEvents()
            dropdown.SetDataBinding(list)
            grid.ActiveCell = grid.Rows(0).Cells("Location")
            ' Activation ties the list to the grid through CellOwner, which must happen before the
            ' key event for the filter to act on this cell.
            DirectCast(dropdown, IValueList).Activate(New CellOwner With {.Grid = grid})

            ' OnKeyUp is protected on Control, so reflection calls it to raise the grid's KeyUp as
            ' a released B key would.
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New KeyEventArgs(Keys.B)})

            ' This count is taken after filtering, out of the two bound items.
            Assert.Equal(1, DirectCast(dropdown, IValueList).ItemCount)
        End Using
    End Sub

End Class
