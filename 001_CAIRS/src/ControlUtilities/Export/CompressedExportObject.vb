' Writes one grid row into a PDF section as a single rich-text line, replacing the base export's
' grid step. Each visible column, in band order, adds its bold caption and that row's value, all
' separated by tabs.
Namespace ControlUtilities.Export
Public Class CompressedExportObject
    Inherits ExportableObject

    Sub New(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
        MyBase.New(p_amc, p_exportCaption)

    End Sub

    Protected Overrides Sub ExportToPDF_AmcGrid(ByVal amcGrid As AddModifyDisplayControl, ByVal mySection As Infragistics.Documents.Report.Section.ISection)
        Dim oDisplayTable As DataTable = amcGrid.DisplayTable


        Dim oGrid As Infragistics.Win.UltraWinGrid.UltraGrid = amcGrid.TheGrid
        Dim oPen As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1)
        Dim oLightPen As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1)

        Dim band As Infragistics.Documents.Report.Band.IBand = mySection.AddBand
        band.Margins = New Infragistics.Documents.Report.Margins(0, 0, 5, 0)


        Dim oSb As New System.Text.StringBuilder

        Dim oCol As Infragistics.Win.UltraWinGrid.UltraGridColumn
        For Each oCol In oGrid.Rows.Band.Columns
            If oCol.Hidden = True Then Continue For

            ' The literal " *" is removed, so a caption "Name *" prints as "Name".
            oSb.Append("<bold>" & Replace(oCol.Header.Caption, " *", String.Empty) & "</bold>" & vbTab)

            ' Only the first row of the grid is read.
            Dim cell As Infragistics.Win.UltraWinGrid.UltraGridCell = oGrid.Rows(0).Cells(oCol)
            ' For a null value the caption is still written, but the value and its tab are
            ' skipped.
            If cell.Value IsNot DBNull.Value Then
                If cell.Column.DataType Is GetType(Boolean) Then
                    oSb.Append(If(CBool(cell.Value) = True, "Yes", "No") & vbTab)
                Else
                    ' Escaping turns characters such as & and < into entities, so cell text cannot
                    ' be read as rich-content tags.
                    oSb.Append(System.Security.SecurityElement.Escape(cell.Text) & vbTab)
                End If
            End If

        Next

        Dim sText As String = oSb.ToString
        ' Empty only when every column is hidden, in which case no text is added to the band.
        If sText <> String.Empty Then
            Dim txt As Infragistics.Documents.Report.Text.IText = band.AddText()
            txt.AddRichContent(sText)
        End If
    End Sub

End Class
End Namespace
