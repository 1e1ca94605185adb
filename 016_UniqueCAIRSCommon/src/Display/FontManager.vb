' Produces fonts and report text styles that share one typeface, with fixed default sizes for
' application controls, report text and report headings. Callers get a System.Drawing.Font they
' must dispose or an Infragistics report style, or they have an Infragistics FontData changed in
' place.
Imports System.Drawing

Namespace Display
    Public Class FontManager
        Public Const STANDARD_FONT_NAME As String = "Segoe UI"
        Public Const APPLICATION_STANDARD_FONT_SIZE As Single = 8
        Public Const REPORT_STANDARD_FONT_SIZE As Single = 7.5
        Public Const REPORT_HEADING_STANDARD_FONT_SIZE As Single = 11.5
        ''' <summary>
        ''' Report body text is always drawn with a black brush; only size and style vary.
        ''' </summary>
        Public Shared Function ApplyStandardReportFont(Optional ByVal fontSize As Single = REPORT_STANDARD_FONT_SIZE,
                               Optional ByVal fontStyle As FontStyle = FontStyle.Regular) As Infragistics.Documents.Report.Text.Style

            Dim font = New System.Drawing.Font(STANDARD_FONT_NAME, fontSize, fontStyle)

            Return New Infragistics.Documents.Report.Text.Style(New Infragistics.Documents.Graphics.Font(font), Infragistics.Documents.Graphics.Brushes.Black)
        End Function

        ''' <summary>
        ''' Changes only the name and size of the given FontData; its bold, italic and other
        ''' settings keep their current values.
        ''' </summary>
        Public Shared Sub ApplyStandardFont(fontData As Infragistics.Win.FontData)
            fontData.Name = STANDARD_FONT_NAME
            fontData.SizeInPoints = APPLICATION_STANDARD_FONT_SIZE
        End Sub

        Public Shared Function ApplyStandardFont(Optional ByVal fontSize As Single = APPLICATION_STANDARD_FONT_SIZE,
                               Optional ByVal fontStyle As FontStyle = FontStyle.Regular) As System.Drawing.Font

            Dim font = New System.Drawing.Font(STANDARD_FONT_NAME, fontSize, fontStyle)

            Return font
        End Function

        ''' <summary>
        ''' Builds the default-size font first and copies it with the new style. It then disposes
        ''' the temporary font, so only the returned one needs disposing.
        ''' </summary>
        Public Shared Function ApplyStandardFont(ByVal fontStyle As FontStyle) As System.Drawing.Font
            Dim standardFont = ApplyStandardFont()
            Dim font = New System.Drawing.Font(standardFont, fontStyle)
            standardFont.Dispose()

            Return font
        End Function


        ''' <summary>
        ''' Headings default to bold and take their colour from the Office 2007 colour table's
        ''' button text colour rather than black.
        ''' </summary>
        Public Shared Function ApplyStandardHeadingFont(Optional ByVal fontSize As Single = REPORT_HEADING_STANDARD_FONT_SIZE,
                               Optional ByVal fontStyle As FontStyle = FontStyle.Bold) As Infragistics.Documents.Report.Text.Style

            Dim font = New System.Drawing.Font(STANDARD_FONT_NAME, fontSize, fontStyle)

            Return New Infragistics.Documents.Report.Text.Style(New Infragistics.Documents.Graphics.Font(font), New Infragistics.Documents.Graphics.SolidColorBrush(New Infragistics.Documents.Graphics.Color(Infragistics.Win.Office2007ColorTable.Colors.ButtonForeColor)))
        End Function


    End Class

End Namespace
