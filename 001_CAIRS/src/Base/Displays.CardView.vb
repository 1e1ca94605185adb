Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public NotInheritable Class Displays

    ''' <summary>
    ''' The standard look of a band shown as cards (one card per record, a label column of the
    ''' captions beside the values): the standard grid look, cards on, the card caption row shown
    ''' when showCaption, and with autoSizeLabels the label column as wide as the longest visible
    ''' caption.
    ''' </summary>
    Public Shared Sub ApplyStandardCardViewProperties(ByVal band As UltraGridBand, ByVal showCaption As Boolean, ByVal autoSizeLabels As Boolean)
        If band Is Nothing Then Exit Sub
        ApplyStandardGridAppearance(band)
        band.CardView = True
        band.CardSettings.ShowCaption = showCaption
        band.CardSettings.CardScrollbars = CardScrollbars.Automatic
        If Not autoSizeLabels Then Exit Sub
        Dim widest As Integer = 0
        Using font As New System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont.FontFamily, System.Drawing.SystemFonts.DefaultFont.Size)
            For Each col As UltraGridColumn In band.Columns
                If col.Hidden Then Continue For
                Dim caption As String = If(col.Header.Caption, col.Key)
                widest = Math.Max(widest, System.Windows.Forms.TextRenderer.MeasureText(caption, font).Width)
            Next
        End Using
        ' A little room on both sides of the caption text.
        If widest > 0 Then band.CardSettings.LabelWidth = widest + 10
    End Sub

End Class
