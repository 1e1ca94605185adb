' Abstract base class with protected helpers that configure Infragistics report table cells and
' text elements, then hand back the same object they were given. A derived exporter can therefore
' create an element, set it up and use it in one expression.
Imports System

Namespace ExportBase

Public MustInherit Class Base

#Region " Fields "
    Protected Const ExtraRowPadding As Single = 5
#End Region

#Region " Methods "

    ''' <summary>
    ''' Applies the given width and borders to the cell and returns the same cell.
    ''' </summary>
    Protected Function AddCellToPDF(ByVal objCell As Infragistics.Documents.Report.Table.ITableCell, ByVal widthOfCell As Infragistics.Documents.Report.Width, ByVal bordersForCell As Infragistics.Documents.Report.Borders) As Infragistics.Documents.Report.Table.ITableCell
        objCell.Width = widthOfCell
        objCell.Borders = bordersForCell
        Return objCell
    End Function

    ''' <summary>
    ''' Passes Nothing for alignment, so the element keeps the alignment it already had.
    ''' </summary>
    Protected Function AddTextToPDF(ByVal objText As Infragistics.Documents.Report.Text.IText, ByVal textToAdd As String, ByVal textStyle As Infragistics.Documents.Report.Text.Style) As Infragistics.Documents.Report.Text.IText
        Return AddTextToPDF(objText, textToAdd, textStyle, Nothing)
    End Function

    Protected Function AddTextToPDF(ByVal objText As Infragistics.Documents.Report.Text.IText, ByVal textToAdd As String, ByVal textStyle As Infragistics.Documents.Report.Text.Style, ByVal p_alignment As Infragistics.Documents.Report.Alignment?) As Infragistics.Documents.Report.Text.IText
        objText.Style = textStyle
        ' When the text is Nothing, the style is still applied but no content is added.
        If textToAdd IsNot Nothing Then
            objText.AddContent(textToAdd)
        End If

        ' An alignment replaces the existing one only when a value is supplied.
        If p_alignment.HasValue Then
            objText.Alignment = New Infragistics.Documents.Report.TextAlignment(p_alignment.Value)
        End If

        Return objText
    End Function

#End Region

End Class

End Namespace
