Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Namespace ControlUtilities.WinGridUtility.GridContextMenu

    ''' <summary>
    ''' Raised before the menu deletes the grid's selected rows: Cancel keeps them, and
    ''' PromptBeforeDelete False deletes them without the grid's own question.
    ''' </summary>
    Public Class BeforeDeleteSelectedRowsEventArgs
        Inherits CancelEventArgs

        Public Property PromptBeforeDelete As Boolean = True
    End Class

    ''' <summary>
    ''' The right-click menu of a record grid that was loaded with a list ModelState: a right click
    ''' on a row selects it (keeping a selection it belongs to), makes it the active row and offers
    ''' Delete for the selected rows when the grid lets the row be deleted (DeleteRowManager). The
    ''' holder may cancel or change the delete in BeforeDeleteSelectedRows.
    ''' </summary>
    Public Class Manager
        Implements IDisposable

        Public Event BeforeDeleteSelectedRows(ByVal sender As Object, ByVal e As BeforeDeleteSelectedRowsEventArgs)

        Private WithEvents m_grid As UltraGrid
        Private m_menu As ContextMenuStrip
        Private WithEvents m_mnuDelete As ToolStripMenuItem

        Public Sub New(ByVal grid As UltraGrid, ByVal modelInitialLoad As Unique.Utilities.ModelState)
            m_grid = grid
            Me.ModelInitialLoad = modelInitialLoad
            m_menu = New ContextMenuStrip()
            m_mnuDelete = New ToolStripMenuItem("Delete")
            m_menu.Items.Add(m_mnuDelete)
        End Sub

        ''' <summary>The list ModelState the grid's rows were loaded with.</summary>
        Public ReadOnly Property ModelInitialLoad As Unique.Utilities.ModelState

        Private Sub m_grid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_grid.MouseUp
            If e.Button <> MouseButtons.Right Then Exit Sub
            Dim element As UIElement = m_grid.DisplayLayout.UIElement.ElementFromPoint(e.Location)
            Dim row As UltraGridRow = If(element Is Nothing, Nothing, TryCast(element.GetContext(GetType(UltraGridRow)), UltraGridRow))
            If row Is Nothing OrElse Not row.IsDataRow Then Exit Sub
            If Not row.Selected Then
                m_grid.Selected.Rows.Clear()
                row.Selected = True
            End If
            m_grid.ActiveRow = row
            m_mnuDelete.Enabled = DeleteRowManager.CanDeleteRow(m_grid, row)
            m_menu.Show(m_grid, e.Location)
        End Sub

        Private Sub m_mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_mnuDelete.Click
            Dim args As New BeforeDeleteSelectedRowsEventArgs()
            RaiseEvent BeforeDeleteSelectedRows(Me, args)
            If args.Cancel Then Exit Sub
            m_grid.DeleteSelectedRows(args.PromptBeforeDelete)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_grid = Nothing
            m_mnuDelete = Nothing
            If m_menu IsNot Nothing Then m_menu.Dispose()
            m_menu = Nothing
        End Sub
    End Class

End Namespace
