Imports Infragistics.Documents.Report.Band
Imports Infragistics.Documents.Report.Text
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config

Namespace Billing.Report.Builder

    ''' <summary>
    ''' What one report section is built from: the separation helper, the values of the current
    ''' section and the band the section is drawn into.
    ''' </summary>
    Friend Class ArgsReportSection

        Public Property ReportHelper As IBillReportHelper
        Public Property SectionValue As ISectionDataValue
        Public Property Band As IBand

        ''' <summary>
        ''' The bill history the report is built from; Guid.Empty for a preview.
        ''' </summary>
        Public ReadOnly Property BilledHistoryGuid As Guid
            Get
                If ReportHelper Is Nothing OrElse ReportHelper.BillHistory Is Nothing Then Return Guid.Empty
                Return ReportHelper.BillHistory.Guid
            End Get
        End Property

        ''' <summary>
        ''' The element's font (name, size, bold/italic/underline) in black; an element without a
        ''' font name or size takes the system's default font for it.
        ''' </summary>
        Public Function GetTextStyle(p_element As IBillingSectionFieldValueClass) As Style
            Dim fontName As String = p_element.FontName
            If String.IsNullOrEmpty(fontName) Then fontName = System.Drawing.SystemFonts.DefaultFont.Name
            Dim fontSize As Single = System.Drawing.SystemFonts.DefaultFont.SizeInPoints
            If p_element.FontSize.HasValue Then fontSize = p_element.FontSize.Value

            Dim myFont As New Infragistics.Documents.Graphics.Font(fontName, fontSize)
            myFont.Bold = (p_element.FontStyle And System.Drawing.FontStyle.Bold) <> 0
            myFont.Italic = (p_element.FontStyle And System.Drawing.FontStyle.Italic) <> 0
            myFont.Underline = (p_element.FontStyle And System.Drawing.FontStyle.Underline) <> 0
            Return New Style(myFont, Infragistics.Documents.Graphics.Brushes.Black)
        End Function

    End Class

End Namespace
