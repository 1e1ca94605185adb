' Routes the ribbon's print and export tools, which the tool click handler passes here first. Each
' key maps to an ExportOption (one record, flat list or expanded list, or one record as a summary
' report) and is forwarded to the active MDI child when that child is a CAIRSDetailsFormBase. When
' it is not, the user is told which operation the form does not support, and nothing runs. Print
' preview and printer setup go to their own child-form routines.
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common.ExportBase.UniqueExportBase

''' <summary>
''' Print and export of the edit window: the ribbon's print and export tools hand on to the view
''' of the record shown (the active data form).
''' </summary>
Partial Public Class FrmGenericEditMain

    ''' <summary>
    ''' handled starts True and only Case Else resets it, so the caller tries the report and
    ''' attachment groups, then ManageCustomActions, only for keys that none of these cases match.
    ''' </summary>
    Private Sub ManageToolClick_Export(ByVal toolKey As String, ByRef handled As Boolean)
        handled = True
        Select Case toolKey
            ' A plain key and its Menu variant act alike. Summary keys reuse OneRecord with
            ' createSummaryReport True, e.g. PrintSummary becomes SendToPrinter(OneRecord, True).
            Case UltraToolbar.StandardKeys.Print, UltraToolbar.StandardKeys.PrintMenu
                SendToPrinter(ExportOption.OneRecord)
            Case UltraToolbar.StandardKeys.PrintFlat
                SendToPrinter(ExportOption.FlatList)
            Case UltraToolbar.StandardKeys.PrintExpanded
                SendToPrinter(ExportOption.ExpandedList)
            Case UltraToolbar.StandardKeys.PrintSummary
                SendToPrinter(ExportOption.OneRecord, True)
            Case UltraToolbar.StandardKeys.PrintPreview
                ChildFormPrintPreview()
            Case UltraToolbar.StandardKeys.PrinterSetup
                ChildFormPrintSetup()
            Case UltraToolbar.StandardKeys.ExportExcel, UltraToolbar.StandardKeys.ExportExcelMenu
                ExportToExcel(ExportOption.OneRecord)
            Case UltraToolbar.StandardKeys.ExportExcelFlat
                ExportToExcel(ExportOption.FlatList)
            Case UltraToolbar.StandardKeys.ExportExcelExpanded
                ExportToExcel(ExportOption.ExpandedList)
            Case UltraToolbar.StandardKeys.ExportExcelSummary
                ExportToExcel(ExportOption.OneRecord, True)
            Case UltraToolbar.StandardKeys.ExportPDF, UltraToolbar.StandardKeys.ExportPDFMenu
                ExportToPDF(ExportOption.OneRecord)
            Case UltraToolbar.StandardKeys.ExportPDFFlat
                ExportToPDF(ExportOption.FlatList)
            Case UltraToolbar.StandardKeys.ExportPDFExpanded
                ExportToPDF(ExportOption.ExpandedList)
            Case UltraToolbar.StandardKeys.ExportPDFSummary
                ExportToPDF(ExportOption.OneRecord, True)
            Case UltraToolbar.StandardKeys.ExportXMLData
                ' The null-conditional call skips the export when no data form is active, since
                ' the message was already shown.
                GetActiveChildFormOrTellUser("exporting")?.ExportToXML()
            Case UltraToolbar.StandardKeys.ExportTab, UltraToolbar.StandardKeys.ExportTabTextData
                GetActiveChildFormOrTellUser("exporting")?.ExportToTabText()
            Case Else
                handled = False
        End Select
    End Sub

    ''' <summary>The data form shown in the window (Nothing when it is not one).</summary>
    Protected Function GetActiveChildForm() As CAIRSDetailsFormBase
        ' TryCast yields Nothing both when there is no active child and when it is another kind of
        ' form.
        Return TryCast(Me.ActiveMdiChild, CAIRSDetailsFormBase)
    End Function

    Private Function GetActiveChildFormOrTellUser(ByVal what As String) As CAIRSDetailsFormBase
        Dim frm As CAIRSDetailsFormBase = GetActiveChildForm()
        ' what completes the message, e.g. "printing" gives "The current form does not support
        ' printing."
        If frm Is Nothing Then DisplayMessage.ShowMessage("The current form does not support " & what & ".", MsgBoxStyle.Information)
        Return frm
    End Function

    ''' <summary>
    ''' Overridable so a derived window can redirect printing; the base passes the same options on
    ''' to the active data form's own SendToPrinter.
    ''' </summary>
    Protected Overridable Sub SendToPrinter(ByVal exportOption As ExportOption, Optional ByVal createSummaryReport As Boolean = False)
        GetActiveChildFormOrTellUser("printing")?.SendToPrinter(exportOption, createSummaryReport)
    End Sub

    Protected Overridable Sub ExportToPDF(ByVal exportOption As ExportOption, Optional ByVal createSummaryReport As Boolean = False)
        GetActiveChildFormOrTellUser("exporting")?.ExportToPDF(exportOption, createSummaryReport)
    End Sub

    Protected Overridable Sub ExportToExcel(ByVal exportOption As ExportOption, Optional ByVal createSummaryReport As Boolean = False)
        GetActiveChildFormOrTellUser("exporting")?.ExportToExcel(exportOption, createSummaryReport)
    End Sub

End Class
