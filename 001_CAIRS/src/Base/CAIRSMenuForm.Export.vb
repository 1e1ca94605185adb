Imports Infragistics.Win.UltraWinGrid

''' <summary>Export of a menu form's grid for the main window's Export tools (ExportManager).</summary>
Partial Public Class CAIRSMenuForm

    ''' <summary>Exports the form's grid in the format asked for, when the form supports it.</summary>
    Public Sub ExportForm(ByVal whichFormat As ExportFormat, ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption)
        If Not Me(whichFormat) Then
            DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ExportForm_DoExport(whichFormat, exportOption)
    End Sub

    ''' <summary>
    ''' Writes the export; by default the form's grid (GetUltraGrid) under the form's caption. A form
    ''' with more to export (headings, summaries) overrides it. rowCount is passed on for forms that use it.
    ''' </summary>
    Protected Overridable Sub ExportForm_DoExport(ByVal whichFormat As ExportFormat, ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption, Optional ByVal rowCount As Integer = 0)
        Dim grid As UltraGrid = GetUltraGrid()
        If grid Is Nothing Then Exit Sub
        Using manager As New ControlUtilities.Export.ExportManager(Me.Text, exportOption)
            Select Case whichFormat
                Case ExportFormat.Excel
                    manager.ExportToExcel(grid, Me.Text)
                Case ExportFormat.PDF
                    manager.ExportToPDF(grid, Me.Text)
                Case ExportFormat.XML
                    manager.ExportToXML(grid, Me.Text)
                Case ExportFormat.TabText
                    manager.ExportToTab(grid, Me.Text)
            End Select
        End Using
    End Sub

End Class
