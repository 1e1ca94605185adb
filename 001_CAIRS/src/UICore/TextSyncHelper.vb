Namespace UICore
Public Class TextSyncHelper
    '''<summary>Updates the target text box from the source cell.</summary>
    Public Shared Sub CellToTextBox(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal txt As Infragistics.Win.UltraWinEditors.UltraTextEditor)
        Dim cellText As String = cell.Text
        Dim boxText As String = txt.Text
        ' Assigns only when the text differs, so a matching box is left untouched.
        If Not cellText = boxText Then
            txt.Text = cellText
        End If
    End Sub

    ''' <summary>
    ''' A cell counts as editable only when both the cell and its column allow edit. Any other
    ''' activation on either one makes it read-only.
    ''' </summary>
    Private Shared Function IsCellReadOnly(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''*
        ' Custom test function to see if a cell is read -only in many possible ways.
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''*
        If Not cell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit Then : Return True : End If
        If Not cell.Column.CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit Then : Return True : End If
        Return False
    End Function
    '''<summary>Copies the text displayed by a text box to the text of its corresponding
    ''' data in an AddModifyDisplayControl.</summary>
    Public Shared Sub TextBoxToAmc(ByVal txt As Infragistics.Win.UltraWinEditors.UltraTextEditor, ByVal amc As CAIRS.AddModifyDisplayControl, ByVal columnKey As String)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''*
        ' The AMC deals in strongly typed data, so you have to be careful to
        ' cast the data (ObjectToString) and know the type.
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''*
        Dim boxText As String = txt.Text
        ' The AMC holds a typed value, so its string form is what gets compared with the box text.
        Dim AmcDataAsString As String = Unique.Utilities.StringManip.ObjectToString(amc.CurrentFieldValue(columnKey))
        If Not boxText = AmcDataAsString Then
            ' Writes back only on a real change, so unchanged fields are not rewritten.
            amc.CurrentFieldValue(columnKey) = boxText
        End If
    End Sub
    '''<summary>Copies the information from the AddModifyControl cell to the screen cell
    ''' and sets its read-only or not property.</summary>
    Public Shared Sub AmcToTextBox(ByVal amc As CAIRS.AddModifyDisplayControl, _
        ByVal columnKey As String, ByVal txt As Infragistics.Win.UltraWinEditors.UltraTextEditor)
        Dim cell As Infragistics.Win.UltraWinGrid.UltraGridCell = amc.GridCell(columnKey)
        TextSyncHelper.CellToTextBox(cell, txt)
        ' The box's read-only state follows the grid cell's activation, so a locked cell gives a
        ' locked text box.
        txt.ReadOnly = TextSyncHelper.IsCellReadOnly(cell)
    End Sub
End Class
End Namespace
