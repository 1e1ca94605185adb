Imports System.Collections.Specialized
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Columns whose invalid-value errors the owner handles itself (for example a typed number or
''' port that is not in the drop-down list): when the grid cannot take a value for one of them,
''' CustomColumnErrorHandler is raised with the grid's error arguments, and the handler decides
''' (through Cancel) whether the grid still shows its own message.
''' </summary>
Partial Public Class AddModifyDisplayControl

    ''' <summary>The keys of the columns whose data errors go to CustomColumnErrorHandler (Nothing: none).</summary>
    Public Property CustomColumnErrorCollection As StringCollection

    Public Event CustomColumnErrorHandler(ByVal sender As Object, ByVal e As ErrorEventArgs)

    Private Sub m_grid_Error_CustomColumns(ByVal sender As Object, ByVal e As ErrorEventArgs) Handles m_grid.Error
        If CustomColumnErrorCollection Is Nothing OrElse e.DataErrorInfo Is Nothing Then Return
        Dim cell As UltraGridCell = e.DataErrorInfo.Cell
        If cell Is Nothing OrElse cell.Column Is Nothing Then Return
        If Not CustomColumnErrorCollection.Contains(cell.Column.Key) Then Return
        RaiseEvent CustomColumnErrorHandler(Me, e)
    End Sub

End Class
