Imports Infragistics.Win.UltraWinGrid
Namespace ControlUtilities.GridTreeController
    ''' <summary>
    ''' Helper class DroplLocationIndicator draws either
    ''' a line under the row that is the drop target or
    ''' a line above the drop target row depending upon the
    ''' mouse position when the DragOver event fires.
    ''' This class manages drawing and removing drop indicators
    ''' as the mouse moves over rows in a control by saving this information.
    ''' </summary>
    Public Class DropLocationIndicator

        ''' <summary>
        ''' Spacing is captured at construction so RemoveDropIndicator can put it back. Create this
        ''' before any indicator is set on the row, or the enlarged spacing becomes the value
        ''' restored.
        ''' </summary>
        Private originalSpaceBefore As Integer
        Private originalSpaceAfter As Integer
        Private m_dropRow As UltraGridRow

        Public Sub New(ByVal p_dropRow As UltraGridRow)
            m_dropRow = p_dropRow
            originalSpaceBefore = m_dropRow.RowSpacingBefore
            originalSpaceAfter = m_dropRow.RowSpacingAfter
        End Sub 'New

        Public ReadOnly Property DropRow() As UltraGridRow
            Get
                Return m_dropRow
            End Get
        End Property 'DropRow

        ''' <summary>
        ''' Only one side is widened to 3 per call. Calling with both True and False leaves both
        ''' sides widened until RemoveDropIndicator runs.
        ''' </summary>
        Public Sub SetDropIndicator(ByVal dropBeforeRow As Boolean)
            If dropBeforeRow Then
                m_dropRow.RowSpacingBefore = 3
            Else
                m_dropRow.RowSpacingAfter = 3
            End If
        End Sub 'SetDropIndicator

        ''' <summary>
        ''' Both sides are restored regardless of which one was set, so this can be called after
        ''' either choice, or repeatedly.
        ''' </summary>
        Public Sub RemoveDropIndicator()
            m_dropRow.RowSpacingBefore = originalSpaceBefore
            m_dropRow.RowSpacingAfter = originalSpaceAfter
        End Sub 'RemoveDropIndicator
    End Class 'DroplocationIndicator 
End Namespace
