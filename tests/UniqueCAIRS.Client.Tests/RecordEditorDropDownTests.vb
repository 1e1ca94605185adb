Imports System.Reflection
Imports System.Windows.Forms

''' <summary>The record editor's reference fields: shown with the drop-down lists of the record's DataSet.</summary>
Public Class RecordEditorDropDownTests

    ''' <summary>
    ''' A new site as Site.INSERT.BEGIN gives it (no display table): its key, its parent (a Guid) and its name, with the
    ''' drop-down tables DisplayBuilder adds (DropDown_ParentGUID, and DropDown_Site of the sites' codes). The user picks the
    ''' parent from its cell's list and types the name.
    ''' </summary>
    <Fact>
    Public Sub ANewSitesParentIsPickedFromItsListAndItsNameTyped()
        Dim parent As Guid = Guid.NewGuid
        Dim ds As New DataSet
        Dim site As DataTable = ds.Tables.Add("Site")
        site.PrimaryKey = {site.Columns.Add("GUID", GetType(Guid))}
        site.Columns.Add("ParentGUID", GetType(Guid)).Caption = "Parent Site"
        ' The site list comes filled: the data layer marks it preloaded (DropDowns.BuildSiteDropdown), so it is not loaded again as it drops down.
        Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(site.Columns("ParentGUID")) = True
        site.Columns.Add("Site", GetType(String))
        Dim parents As DataTable = ds.Tables.Add("DropDown_ParentGUID")
        parents.Columns.Add("ValueKEY", GetType(Guid))
        parents.Columns.Add("DataVALUE", GetType(String))
        parents.Rows.Add(parent, "Headquarters")
        Dim codes As DataTable = parents.Clone
        codes.TableName = "DropDown_Site"
        codes.Rows.Add(parent, "hq")
        ds.Tables.Add(codes)
        Using f As New Form, amc As New CAIRS.AddModifyDisplayControl With {.Dock = DockStyle.Fill}
            f.Controls.Add(amc)
            amc.Initialize(ds, 0, False)
            f.Show()
            Dim band = amc.TheGrid.DisplayLayout.Bands(0)
            Assert.True(band.Columns("GUID").Hidden)
            Assert.False(band.Columns("ParentGUID").Hidden)
            Assert.Equal("Parent Site", band.Columns("ParentGUID").Header.Caption)

            ' The user enters the cell: its list drops down; the user selects the item and presses Enter.
            Dim view As DataGridView = amc.TheGrid.GridView
            view.Focus()
            view.CurrentCell = view.Rows(0).Cells(band.Columns("ParentGUID").GridColumn.Index)
            Application.DoEvents()
            Dim open = DirectCast(GetType(Infragistics.Win.DropDownManager).GetField("open", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), System.Collections.IDictionary)
            Dim list As ListBox = open.Values.Cast(Of Object).Select(Function(e) e.GetType().GetField("Content").GetValue(e)).OfType(Of ListBox).Single
            Assert.Equal({"Headquarters"}, list.Items.Cast(Of String))
            list.SelectedIndex = 0
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {New KeyEventArgs(Keys.Enter)})

            view.CurrentCell = view.Rows(0).Cells(band.Columns("Site").GridColumn.Index)
            view.EditingControl.Text = "ALPHA"
            view.EndEdit()

            Assert.Equal(parent, amc.CurrentFieldValue("ParentGUID"))
            Assert.Equal("Headquarters", amc.GridCell("ParentGUID").Text)
            Assert.Equal("ALPHA", amc.CurrentFieldValue("Site"))
        End Using
    End Sub

End Class
