Imports Unique.CAIRS.Common.ExportBase
Imports CAIRS.ControlUtilities.Export

''' <summary>
''' Export and print of a data form: the form lists what it shows as export objects
''' (GetExportObjects_AddObjects) and ExportManager writes them to Excel, PDF, XML or tab text, or
''' prints them.
''' </summary>
Partial Public Class CAIRSDetailsFormBase

    ''' <summary>Adds the form's export objects, in the order they are exported; the base form has none.</summary>
    Protected Overridable Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportableBaseObject))
    End Sub

    ''' <summary>
    ''' Adds the export objects of the form's summary report; a form without a summary of its own
    ''' exports all its objects.
    ''' </summary>
    Protected Overridable Sub GetExportObjects_AddObjects_SummaryReport(ByVal lstExport As List(Of ExportableBaseObject))
        GetExportObjects_AddObjects(lstExport)
    End Sub

    ''' <summary>
    ''' A form that lets the user pick the sections to export adds this when none was picked (or
    ''' the choice was cancelled): an empty list gets one text object saying so, so the export
    ''' writes that note instead of stopping with the no-data message.
    ''' </summary>
    Protected Sub GetExportObjects_AddObjects_AddCancelIndicatorIfListIsEmpty(ByVal lstExport As List(Of ExportableBaseObject))
        If lstExport.Count > 0 Then Exit Sub
        lstExport.Add(New ExportableObject("No sections were selected for export.", "Export Cancelled", False))
    End Sub

    ''' <summary>The export objects of the form (of its summary report when createSummaryReport).</summary>
    Public Function GetExportObjects(Optional ByVal createSummaryReport As Boolean = False) As List(Of ExportableBaseObject)
        Dim lstExport As New List(Of ExportableBaseObject)
        If createSummaryReport Then
            GetExportObjects_AddObjects_SummaryReport(lstExport)
        Else
            GetExportObjects_AddObjects(lstExport)
        End If
        Return lstExport
    End Function

    Private Function GetExportObjectsOrTellUser(Optional ByVal createSummaryReport As Boolean = False) As List(Of ExportableBaseObject)
        Dim lstExport As List(Of ExportableBaseObject) = GetExportObjects(createSummaryReport)
        If lstExport.Count = 0 Then
            DisplayMessage.ShowMessage("The current form has no data to export.", MsgBoxStyle.Information)
            Return Nothing
        End If
        If ShouldShowExportSelectForm Then Return SelectExportObjects(lstExport)
        Return lstExport
    End Function

    ''' <summary>
    ''' When set, an export first lets the user pick which of the form's export objects go out
    ''' (forms with many grids set it).
    ''' </summary>
    Public Property ShouldShowExportSelectForm As Boolean

    ''' <summary>
    ''' Asks which export objects go out, listed by their captions and all picked at first. A single
    ''' object is not asked about. Nothing when the user cancelled or picked none.
    ''' </summary>
    Private Function SelectExportObjects(ByVal lstExport As List(Of ExportableBaseObject)) As List(Of ExportableBaseObject)
        If lstExport.Count < 2 Then Return lstExport
        Using frm As New Form With {.Text = "Select the data to export", .FormBorderStyle = FormBorderStyle.SizableToolWindow, .StartPosition = FormStartPosition.CenterParent, .Size = New Size(360, 320), .ShowInTaskbar = False}
            Dim lst As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
            For i As Integer = 0 To lstExport.Count - 1
                lst.Items.Add(If(String.IsNullOrEmpty(lstExport(i).ExportCaption), "Data " & (i + 1).ToString, lstExport(i).ExportCaption), True)
            Next
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim cmdOK As New Button With {.Text = "Export", .DialogResult = DialogResult.OK}
            pnl.Controls.Add(cmdCancel)
            pnl.Controls.Add(cmdOK)
            frm.Controls.Add(lst)
            frm.Controls.Add(pnl)
            frm.AcceptButton = cmdOK
            frm.CancelButton = cmdCancel
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse lst.CheckedIndices.Count = 0 Then Return Nothing
            Dim lstPicked As New List(Of ExportableBaseObject)
            For Each i As Integer In lst.CheckedIndices
                lstPicked.Add(lstExport(i))
            Next
            Return lstPicked
        End Using
    End Function

    ''' <summary>Exports the form's data, or its summary report when createSummaryReport.</summary>
    Friend Overloads Sub ExportToExcel(ByVal exportOption As UniqueExportBase.ExportOption, ByVal createSummaryReport As Boolean)
        If Not createSummaryReport Then
            ExportToExcel(exportOption)
            Exit Sub
        End If
        Dim lstExport = GetExportObjectsOrTellUser(True)
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, exportOption)
            manager.ExportToExcel(lstExport)
        End Using
    End Sub

    Friend Overridable Overloads Sub ExportToExcel(ByVal exportOption As UniqueExportBase.ExportOption)
        Dim lstExport = GetExportObjectsOrTellUser()
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, exportOption)
            manager.ExportToExcel(lstExport)
        End Using
    End Sub

    ''' <summary>Exports the form's data, or its summary report when createSummaryReport.</summary>
    Friend Overloads Sub ExportToPDF(ByVal exportOption As UniqueExportBase.ExportOption, ByVal createSummaryReport As Boolean)
        If Not createSummaryReport Then
            ExportToPDF(exportOption)
            Exit Sub
        End If
        Dim lstExport = GetExportObjectsOrTellUser(True)
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, exportOption)
            manager.ExportToPDF(lstExport)
        End Using
    End Sub

    Friend Overridable Overloads Sub ExportToPDF(ByVal exportOption As UniqueExportBase.ExportOption)
        Dim lstExport = GetExportObjectsOrTellUser()
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, exportOption)
            manager.ExportToPDF(lstExport)
        End Using
    End Sub

    ''' <summary>
    ''' Asks where to save an XML export, proposing defaultFileName (the same dialog the export
    ''' manager shows); an empty string when the user cancelled.
    ''' </summary>
    Protected Function ExportToXML_GetFileNameFromUser(ByVal defaultFileName As String) As String
        Using dlgSaveXML As New SaveFileDialog With {.AddExtension = True, .ValidateNames = True, .Title = "Select the location to save the XML file.", .OverwritePrompt = True, .DefaultExt = "XML", .CheckPathExists = True, .Filter = "XML File(*.XML)|*.XML", .FileName = defaultFileName}
            If dlgSaveXML.ShowDialog(Me) = DialogResult.OK Then Return dlgSaveXML.FileName
            Return String.Empty
        End Using
    End Function

    Friend Overridable Sub ExportToXML()
        Dim lstExport = GetExportObjectsOrTellUser()
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, UniqueExportBase.ExportOption.Standard)
            manager.ExportToXML(lstExport)
        End Using
    End Sub

    Public Overridable Sub ExportToTabText()
        Dim lstExport = GetExportObjectsOrTellUser()
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, UniqueExportBase.ExportOption.Standard)
            manager.ExportToTab(lstExport)
        End Using
    End Sub

    ''' <summary>Prints the form's data (the PDF layout, sent to the printer).</summary>
    Public Overridable Sub SendToPrinter(ByVal exportOption As UniqueExportBase.ExportOption, Optional ByVal createSummaryReport As Boolean = False)
        Dim lstExport = GetExportObjectsOrTellUser(createSummaryReport)
        If lstExport Is Nothing Then Exit Sub
        Using manager As New ExportManager(ExportCaption, exportOption)
            manager.ExportToPDF(lstExport, True)
        End Using
    End Sub

End Class
