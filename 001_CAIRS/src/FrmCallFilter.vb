' Shows a modal dialog that collects a call date range and the ticked sites, switches and call
' types, and returns them as a SelectedRange. LoadAndShowForm drives the whole flow. It sets the
' dates and loads the saved filters and the three record lists through LoadTable. SavedFilters
' turns the saved rows into a GUID set per kind, and FillList fills each list, ticking the GUIDs
' found in its set. After OK, CheckedGuids reads the GUIDs back from the ListEntry items.
Imports Unique.Utilities

''' <summary>
''' Asks which active calls to take into a vendor invoice: the call date range, and the sites,
''' switches and call types the calls must belong to (none ticked: no filter of that kind). The
''' filters saved for an earlier active-calls import file (VendorInvoiceImportFileAssociatedFilters)
''' are ticked when the form opens.
''' </summary>
Public Class FrmCallFilter
    Inherits Form

    ''' <summary>
    ''' Only Cancelled is set when the dialog is not confirmed. The dates then stay at their
    ''' defaults and the three lists stay Nothing, so callers check Cancelled first.
    ''' </summary>
    Public Structure SelectedRange
        Public StartDateTimeSelected As DateTime
        Public EndDateTimeSelected As DateTime
        Public SiteCollection As List(Of Guid)
        Public SwitchCollection As List(Of Guid)
        Public CallTypeCollection As List(Of Guid)
        Public Cancelled As Boolean
    End Structure

    Private ReadOnly dtpStart As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "g", .Width = 180}
    Private ReadOnly dtpEnd As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "g", .Width = 180}
    ''' <summary>
    ''' CheckOnClick ticks an item with a single click. IntegralHeight False lets the list fill its
    ''' group box exactly instead of snapping to whole rows.
    ''' </summary>
    Private ReadOnly lstSites As New CheckedListBox With {.CheckOnClick = True, .Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly lstSwitches As New CheckedListBox With {.CheckOnClick = True, .Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly lstCallTypes As New CheckedListBox With {.CheckOnClick = True, .Dock = DockStyle.Fill, .IntegralHeight = False}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Width = 80}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .Width = 80, .DialogResult = DialogResult.Cancel}

    ''' <summary>One entry of a filter list: the record's GUID and the text shown.</summary>
    Private Class ListEntry
        Public ReadOnly RecordGuid As Guid
        Public ReadOnly Text As String
        Public Sub New(ByVal recordGuid As Guid, ByVal text As String)
            Me.RecordGuid = recordGuid
            Me.Text = text
        End Sub
        ''' <summary>
        ''' The list box shows each item by its ToString, so the user sees the name while the GUID
        ''' stays with the item for CheckedGuids.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Sub New(ByVal caption As String)
        Me.Text = caption
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(640, 420)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel

        Dim dates As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .Padding = New Padding(6)}
        dates.Controls.Add(New Label With {.Text = "From", .AutoSize = True, .Margin = New Padding(3, 6, 3, 3)})
        dates.Controls.Add(dtpStart)
        dates.Controls.Add(New Label With {.Text = "To", .AutoSize = True, .Margin = New Padding(12, 6, 3, 3)})
        dates.Controls.Add(dtpEnd)

        Dim lists As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .RowCount = 1, .Padding = New Padding(6)}
        For i As Integer = 0 To 2
            lists.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33!))
        Next
        lists.Controls.Add(WrapList("Sites", lstSites), 0, 0)
        lists.Controls.Add(WrapList("Switches", lstSwitches), 1, 0)
        lists.Controls.Add(WrapList("Call Types", lstCallTypes), 2, 0)

        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(6)}
        buttons.Controls.Add(btnCancel)
        buttons.Controls.Add(btnOK)

        ' The Fill panel is added first because WinForms docks controls from the last added to the
        ' first. The top and bottom panels therefore take their strips, and the lists fill what is
        ' left.
        Me.Controls.Add(lists)
        Me.Controls.Add(buttons)
        Me.Controls.Add(dates)
    End Sub

    Private Shared Function WrapList(ByVal caption As String, ByVal list As CheckedListBox) As Control
        Dim box As New GroupBox With {.Text = caption, .Dock = DockStyle.Fill}
        box.Controls.Add(list)
        Return box
    End Function

    ''' <summary>
    ''' Fills the lists, ticks the filters saved for the import file vmifGUID (Guid.Empty: none), sets
    ''' the date range (filterStart/filterEnd; Date.MinValue: today) and shows the form. Cancelled is
    ''' True unless the user pressed OK with a valid range.
    ''' </summary>
    Public Function LoadAndShowForm(ByVal vmifGUID As Guid, ByVal filterStart As Date, ByVal filterEnd As Date) As SelectedRange
        ' Date.MinValue means no range was given. The start then becomes today at midnight and the
        ' end today plus one day minus one minute, so the default range runs from 00:00 to 23:59
        ' today.
        dtpStart.Value = If(filterStart = Date.MinValue, Date.Today, filterStart)
        dtpEnd.Value = If(filterEnd = Date.MinValue, Date.Today.AddDays(1).AddMinutes(-1), filterEnd)

        ' One saved table serves all three lists. With vmifGUID equal to Guid.Empty, LoadTable
        ' returns Nothing and nothing is ticked.
        Dim saved As DataTable = LoadTable("VendorInvoiceImportFileAssociatedFilters.LIST", vmifGUID)
        ' The name columns are tried in the order given, Site before Site_Code, and the first one
        ' present in the table is the one shown.
        FillList(lstSites, LoadTable(Unique.CAIRS.Common.Actions.Site.List, Guid.Empty), SavedFilters(saved, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Site), "Site", "Site_Code")
        FillList(lstSwitches, LoadTable(Unique.CAIRS.Common.Actions.Switch.List, Guid.Empty), SavedFilters(saved, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Switch), "Switch_Name", "Name")
        FillList(lstCallTypes, LoadTable(Unique.CAIRS.Common.Actions.UCE_CallTypes.List, Guid.Empty), SavedFilters(saved, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.CallType), "Call_Type", "CallType")

        Dim result As New SelectedRange With {.Cancelled = True}
        ' The dialog is owned by Main.MenuForm. Any result but OK, including closing from the
        ' title bar, returns with Cancelled still True.
        If Me.ShowDialog(Main.MenuForm) <> DialogResult.OK Then Return result
        result.Cancelled = False
        result.StartDateTimeSelected = dtpStart.Value
        result.EndDateTimeSelected = dtpEnd.Value
        result.SiteCollection = CheckedGuids(lstSites)
        result.SwitchCollection = CheckedGuids(lstSwitches)
        result.CallTypeCollection = CheckedGuids(lstCallTypes)
        Return result
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' An end equal to the start passes. Only a backward range shows the message, and the
        ' dialog then stays open so the user can correct it.
        If dtpEnd.Value < dtpStart.Value Then
            DisplayMessage.Show("The end of the range must not be before its start.", "Invalid range", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>The first table a list action returns (parentGuid: the "GUID" the list is limited to; Guid.Empty: all); Nothing when it fails.</summary>
    Private Shared Function LoadTable(ByVal listActionKey As String, ByVal parentGuid As Guid) As DataTable
        ' For the saved-filters action an empty parent would set no GUID key, so the list would
        ' not be limited to one import file. No request is made and Nothing is returned.
        If listActionKey.StartsWith("VendorInvoiceImportFileAssociatedFilters", StringComparison.Ordinal) AndAlso parentGuid = Guid.Empty Then Return Nothing
        Dim ms As New ModelState(listActionKey)
        ' Parameters and results travel in the ModelState HashTable. The action key and GUID go in
        ' before TransferControl, and the DataSet comes back under one of two keys.
        If parentGuid <> Guid.Empty Then ms.HashTable("GUID") = parentGuid
        WinController.TransferControl(ms)
        If ms.Exception IsNot Nothing Then Return Nothing
        ' The two-argument If takes "DataSet" unless it is Nothing, and otherwise falls back to
        ' "SiteTree_Dataset". TryCast turns anything that is not a DataSet into Nothing.
        Dim ds As DataSet = TryCast(If(ms.HashTable("DataSet"), ms.HashTable("SiteTree_Dataset")), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return Nothing
        Return ds.Tables(0)
    End Function

    ''' <summary>The GUIDs saved as filters of this kind.</summary>
    Private Shared Function SavedFilters(ByVal saved As DataTable, ByVal kind As Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType) As HashSet(Of Guid)
        Dim result As New HashSet(Of Guid)
        If saved Is Nothing Then Return result
        Dim fnType As String = Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdFilterType
        Dim fnGuid As String = Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdAssociatedGUID
        If Not saved.Columns.Contains(fnType) OrElse Not saved.Columns.Contains(fnGuid) Then Return result
        For Each row As DataRow In saved.Rows
            If row.RowState = DataRowState.Deleted OrElse IsDBNull(row(fnType)) Then Continue For
            ' The stored type is compared as a Byte with the enum's Byte value. A GUID saved twice
            ' is held only once in the HashSet.
            If Convert.ToByte(row(fnType)) = CByte(kind) Then result.Add(GuidHelper.ObjectToGuid(row(fnGuid)))
        Next
        Return result
    End Function

    ''' <summary>Lists the records of the table by the first name column it has (else its first text column), sorted, ticking the saved ones.</summary>
    Private Shared Sub FillList(ByVal list As CheckedListBox, ByVal table As DataTable, ByVal ticked As HashSet(Of Guid), ParamArray nameColumns() As String)
        list.Items.Clear()
        ' Clearing first keeps repeated calls from stacking entries. A table without a GUID column
        ' leaves the list empty.
        If table Is Nothing OrElse Not table.Columns.Contains("GUID") Then Exit Sub
        Dim nameColumn As DataColumn = Nothing
        For Each name As String In nameColumns
            If table.Columns.Contains(name) Then nameColumn = table.Columns(name) : Exit For
        Next
        ' If none of the named columns exists, the first String column is used. With no String
        ' column at all, the GUID text is shown instead.
        If nameColumn Is Nothing Then nameColumn = table.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) c.DataType Is GetType(String))
        Dim entries As New List(Of ListEntry)
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim recordGuid As Guid = GuidHelper.ObjectToGuid(row("GUID"))
            Dim text As String = If(nameColumn Is Nothing, recordGuid.ToString, StringManip.ObjectToString(row(nameColumn)))
            entries.Add(New ListEntry(recordGuid, text))
        Next
        ' Sorting ignores case under the current culture, so "beta" and "Alpha" are listed as
        ' Alpha, beta. OrderBy is stable, so entries with equal names keep their table order.
        For Each entry As ListEntry In entries.OrderBy(Function(x) x.Text, StringComparer.CurrentCultureIgnoreCase)
            list.Items.Add(entry, ticked.Contains(entry.RecordGuid))
        Next
    End Sub

    Private Shared Function CheckedGuids(ByVal list As CheckedListBox) As List(Of Guid)
        ' Every item FillList adds is a ListEntry, which is what the Cast relies on. The GUIDs
        ' come out in displayed order, and the list is empty when nothing is ticked.
        Return list.CheckedItems.Cast(Of ListEntry).Select(Function(x) x.RecordGuid).ToList()
    End Function

End Class
