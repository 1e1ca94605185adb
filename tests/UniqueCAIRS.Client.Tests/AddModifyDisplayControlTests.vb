' Tests drive CAIRS.AddModifyDisplayControl through its Initialize overloads, using the small
' one-table DataSet that NewRecord builds, and check how the control validates, tracks changes,
' guards read-only columns, loads drop-downs, follows a DataView and adds a row to an empty table.
' Each test disposes the control with Using. Most tests never show it. One test hosts the control
' in a shown Form next to a TextBox, so focus changes end the grid's cell edits as they would for
' a user.
Imports System.Windows.Forms

''' <summary>The client's record editor: the rules it applies before a record is saved.</summary>
Public Class AddModifyDisplayControlTests

    ''' <summary>
    ''' The table has a Guid key, a required Name and a nullable Note. Its one row has a Name of
    ''' only two spaces, which the first test expects to count as no value.
    ''' </summary>
    Private Shared Function NewRecord() As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("Manufacturer")
        t.Columns.Add("GUID", GetType(Guid))
        Dim name As DataColumn = t.Columns.Add("Name", GetType(String))
        name.AllowDBNull = False
        name.Caption = "Manufacturer Name"
        t.Columns.Add("Note", GetType(String))
        t.Rows.Add(Guid.NewGuid, "  ", DBNull.Value)
        Return ds
    End Function

    <Fact>
    Public Sub ARecordWithAnEmptyRequiredFieldIsNotValid()
        Using amc As New CAIRS.AddModifyDisplayControl
            ' The row from NewRecord was added and never accepted, so it is still in the Added
            ' state, and the control reports a new record.
            amc.Initialize(NewRecord(), 0, False)
            Assert.True(amc.IsNewRecord)
            Assert.False(amc.AllRequiredFieldsHaveValue())
            Assert.False(amc.ValidateAMCData(False))

            ' Writing a real name through the control marks the record as changed and is enough
            ' for validation to pass.
            amc.CurrentFieldValue("Name") = "Acme"
            Assert.True(amc.HasChanges)
            Assert.True(amc.ValidateAMCData(False))
            Assert.Equal("Acme", amc.CurrentFieldValue("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub SavingARecordWithoutChangesSendsNothing()
        Dim ds As DataSet = NewRecord()
        ds.Tables(0).Rows(0)("Name") = "Acme"
        ' AcceptChanges moves the row to Unchanged, so the control sees nothing to save and Save
        ' returns True without running the given action.
        ds.AcceptChanges()
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            Assert.False(amc.HasChanges)
            ' No action is run: an unknown key would fail if it were sent.
            Assert.True(amc.Save("NoSuchAction.UPDATE", False, True))
        End Using
    End Sub

    <Fact>
    Public Sub AReadOnlyFieldIsNotChangedByTheForm()
        Dim ds As DataSet = NewRecord()
        ' A read-only column lets the test compare the plain setter with the four-argument
        ' overload.
        ds.Tables(0).Columns("Note").ReadOnly = True
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            ' The plain setter refuses a read-only column by throwing, while the overload on the
            ' next line writes to it.
            Assert.Throws(Of InvalidOperationException)(Sub() amc.CurrentFieldValue("Note") = "x")
            amc.CurrentFieldValue("Note", True, False, True) = "default"
            Assert.Equal("default", amc.CurrentFieldValue("Note"))
        End Using
    End Sub

    <Fact>
    Public Sub AResetDropDownIsLoadedAgain()
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(NewRecord(), 0, False)
            amc.LoadDropDown("Note", False)
            Dim first As Object = amc.GridCell("Note").Column.ValueList
            Assert.NotNull(first)

            ' A reset removes the value list, and the next load builds a new list object rather
            ' than reusing the first.
            amc.ResetDropdown("Note")
            Assert.Null(amc.GridCell("Note").Column.ValueList)

            amc.LoadDropDown("Note", False)
            Assert.NotNull(amc.GridCell("Note").Column.ValueList)
            Assert.NotSame(first, amc.GridCell("Note").Column.ValueList)
        End Using
    End Sub

    <Fact>
    Public Sub AViewShowsTheRecordsItsFilterPicks()
        Dim ds As DataSet = NewRecord()
        ds.Tables(0).Rows.Add(Guid.NewGuid, "Acme", DBNull.Value)
        Using amc As New CAIRS.AddModifyDisplayControl
            ' With a DataView, the grid's rows follow the view. Two rows show unfiltered; the
            ' filter then keeps only the "Acme" row, because the first row's Name is spaces.
            amc.Initialize(ds, New DataView(ds.Tables(0)), 0)
            Assert.Equal(2, amc.TheGrid.Rows.Count)

            amc.DisplayView.RowFilter = "Name = 'Acme'"
            Assert.Equal(1, amc.TheGrid.Rows.Count)
            Assert.Equal("Acme", amc.PrimaryDataRow("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub ANewRecordsEmptyTableGetsTheRowTheFormFills()
        ' An INSERT.BEGIN's DataSet: the record table after another, with no row.
        Dim ds As DataSet = NewRecord()
        ' Clone copies the columns but no rows, so the "Order" table starts empty. The write below
        ' works only because Initialize added a row to it. Validation still fails because that
        ' row's Name is null.
        Dim order As DataTable = NewRecord().Tables(0).Clone
        order.TableName = "Order"
        ds.Tables.Add(order)
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, order)
            Assert.Same(order, amc.DisplayTable)
            order.Rows(0)("Note") = "new"
            Assert.False(amc.ValidateAMCData(False))
        End Using
    End Sub

    <Fact>
    Public Sub ARecordShownInAWindowIsChangedOnlyByTheUsersEdit()
        ' A logged exception's time, shown without its seconds (Frm_TabServiceExceptionLogDetailsGenMenu); an empty sort position and flag.
        Dim ds As DataSet = NewRecord()
        ' Sort_Position and Inactive stay DBNull. AcceptChanges makes any later write show up in
        ' HasChanges.
        ds.Tables(0).Columns.Add("Date_Time", GetType(Date))
        ds.Tables(0).Columns.Add("Sort_Position", GetType(Integer))
        ds.Tables(0).Columns.Add("Inactive", GetType(Boolean))
        ds.Tables(0).Rows(0)("Date_Time") = New Date(2024, 1, 2, 9, 30, 15)
        ds.AcceptChanges()
        Using f As New Form, amc As New CAIRS.AddModifyDisplayControl With {.Dock = DockStyle.Fill}, other As New TextBox With {.Dock = DockStyle.Top}
            f.Controls.Add(amc)
            f.Controls.Add(other)
            amc.Initialize(ds, 0, False)
            ' The format drops seconds, so 9:30:15 is shown as "09:30 AM". If leaving the cell
            ' wrote the shown text back, the stored time would lose its 15 seconds, which is what
            ' the check below guards against.
            amc.TheGrid.DisplayLayout.Bands(0).Columns("Date_Time").Format = "MM/dd/yyyy hh:mm tt"
            f.Show()
            ' Single requires the grid to host exactly one DataGridView.
            Dim view As DataGridView = amc.TheGrid.Controls.OfType(Of DataGridView).Single
            view.Focus()
            ' Moving through these cells without typing, then focusing the TextBox, ends any edit
            ' without changing a value.
            view.CurrentCell = view.Rows(0).Cells("Date_Time")
            view.CurrentCell = view.Rows(0).Cells("Sort_Position")
            view.CurrentCell = view.Rows(0).Cells("Inactive")
            other.Focus()
            ' DoEvents runs the messages queued by the focus change before the asserts.
            Application.DoEvents()
            Assert.False(amc.HasChanges)
            Assert.Equal(New Date(2024, 1, 2, 9, 30, 15), ds.Tables(0).Rows(0)("Date_Time"))

            view.Focus()
            view.CurrentCell = view.Rows(0).Cells("Name")
            ' Typing into the editing control and then leaving the grid commits "Acme" to the
            ' DataRow.
            view.EditingControl.Text = "Acme"
            other.Focus()
            Assert.True(amc.HasChanges)
            Assert.Equal("Acme", ds.Tables(0).Rows(0)("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub ANewRecordsRowGetsANewKey()
        ' An INSERT.BEGIN's DataSet has no row: the row the control adds carries the key the insert stores.
        Dim ds As DataSet = NewRecord()
        ' With the table emptied, the control must add the row itself. The key must be a new,
        ' non-empty Guid.
        ds.Tables(0).Rows.Clear()
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            Assert.True(amc.IsNewRecord)
            Assert.IsType(Of Guid)(amc.CurrentFieldValue("GUID"))
            Assert.NotEqual(Guid.Empty, amc.CurrentFieldValue("GUID"))
        End Using
    End Sub

End Class
