' Extends the Infragistics grid so each instance gets the standard grid appearance when built,
' plus a right-click menu tied to the row under the cursor. A right-click hit-tests the clicked
' point for a grid row, and the menu is then rebuilt. It offers Undelete for a deleted data row or
' Delete for any other data row, and the chosen item hands the work to a DeleteRowManager over
' this grid.
Imports CAIRS.ControlUtilities.WinGridUtility

Public Class UniqueUltraGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid

    Friend ContextMenu1 As New System.Windows.Forms.ContextMenu
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chaining to the parameterless constructor makes the designer path apply the standard
        ' appearance too.
        Me.New()

        'Required for Windows.Forms Class Composition Designer support
        If Not container Is Nothing Then
            container.Add(Me)
        End If 

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Public Sub New()
        MyBase.New()

        Displays.ApplyStandardGridAppearance(Me, False)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
            Dim el As Infragistics.Win.UIElement = Nothing
            ' Hit-tests the mouse location and asks the element for its row context, so clicks on
            ' headers or empty space leave row as Nothing.
            el = Me.DisplayLayout.UIElement.ElementFromPoint(e.Location)
            If Not el Is Nothing Then
                Dim context As Object = el.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow))
                If TypeOf context Is Infragistics.Win.UltraWinGrid.UltraGridRow Then
                    row = CType(context, Infragistics.Win.UltraWinGrid.UltraGridRow)
                End If
            End If
            Me.ShowContextMenu(e.Location, row)
        End If
    End Sub

    Private Sub ShowContextMenu(ByVal location As Point, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If Me.ContextMenu1 Is Nothing Then Exit Sub

        ' Items are cleared on every right-click so entries from earlier clicks do not pile up.
        ' With no data row the menu is still shown, but empty.
        Me.ContextMenu1.MenuItems.Clear()

        If Not row Is Nothing AndAlso row.IsDataRow Then
            Me.ActiveRow = row
            Dim dr As DataRow
            ' A bound row's list object is normally a DataRowView, so its underlying DataRow is
            ' taken. Otherwise a direct DataRow is tried, and any other object yields Nothing and
            ' adds no item.
            If TypeOf row.ListObject Is DataRowView Then
                dr = CType(row.ListObject, DataRowView).Row
            Else
                dr = TryCast(row.ListObject, DataRow)
            End If
            If Not dr Is Nothing Then
                If dr.RowState = DataRowState.Deleted Then
                    ContextMenu1.MenuItems.Add("&Undelete", AddressOf Me.ContextMenu1_Undelete)
                Else
                    ContextMenu1.MenuItems.Add("&Delete", AddressOf Me.ContextMenu1_Delete)
                End If
            End If
        Else
            If Me.ActiveRow Is Nothing Then
                If Not Me.ActiveCell Is Nothing Then
                    Me.ActiveRow = Me.ActiveCell.Row
                End If
            Else
                Me.ActiveRow = Me.ActiveRow
            End If
        End If

        Me.ContextMenu1.Show(Me, location)
    End Sub

    ''' <summary>
    ''' Both handlers build a fresh DeleteRowManager per click and act on the grid's selected rows,
    ''' passing True to the manager.
    ''' </summary>
    Private Sub ContextMenu1_Undelete(ByVal s As Object, ByVal e As EventArgs)
        Dim dm As New ControlUtilities.WinGridUtility.DeleteRowManager(Me)
        dm.UndeleteSelectedRows(True)
    End Sub

    Private Sub ContextMenu1_Delete(ByVal s As Object, ByVal e As EventArgs)
        Dim dm As New ControlUtilities.WinGridUtility.DeleteRowManager(Me)
        dm.DeleteSelectedRows(True)
    End Sub


End Class
