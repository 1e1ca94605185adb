' Builds a mapping table whose Byte sort indexes are stored out of order and binds it to the
' form's column-mapping grid. The form is shown so the grid lays out, and then the non-public
' Create_ColMap_From_WindowsForm is called. The test checks that the rows it returns are ordered
' 1, 2, 10, with First_Name first.
Imports System.Reflection
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The 411 template's column mapping (Frm411TemplateColumnMapDetail) hands its rows to the save and
''' to the interface file in the order of their sort index, by number.
''' </summary>
<Collection("WinForms")>
Public Class Template411ColumnMapOrderTests

    <Fact>
    Public Sub TheMappingTableComesOutInNumericIndexOrder()
        Dim sch As New Interface411_ColumnMapping
        Dim t As New DataTable(sch.TableName)
        t.Columns.Add(sch.Fn(Interface411_ColumnMapping.Fields.Interface411GUID, False), GetType(Guid))
        t.Columns.Add(sch.Fn(Interface411_ColumnMapping.Fields.Sort_Index, False), GetType(Byte))
        t.Columns.Add(sch.Fn(Interface411_ColumnMapping.Fields.Table_Name, False), GetType(String))
        t.Columns.Add(sch.Fn(Interface411_ColumnMapping.Fields.Field_Name, False), GetType(String))
        t.Columns.Add(sch.Fn(Interface411_ColumnMapping.Fields.Custom_Name, False), GetType(String))
        Dim template As Guid = Guid.NewGuid()
        ' Three mapped columns, numbered 1, 2 and 10, as the grid holds them.
        t.Rows.Add(template, CByte(10), "DirectoryList", "Number", "Number")
        t.Rows.Add(template, CByte(2), "DirectoryList", "Last_Name", "Last")
        t.Rows.Add(template, CByte(1), "DirectoryList", "First_Name", "First")
        ' AcceptChanges leaves the three rows Unchanged, so the grid starts from rows with no
        ' pending edits.
        t.AcceptChanges()

        Using frm As New CAIRS.Frm411TemplateColumnMapDetail()
            Dim grid = DirectCast(GetType(CAIRS.Frm411TemplateColumnMapDetail).GetProperty("grdColumnMapping", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), CAIRS.GridControl)
            grid.UltraGrid.DataSource = t
            frm.Show()
            ' DoEvents lets the shown form process its queued messages before the mapping is read
            ' back from the grid.
            Application.DoEvents()

            Dim map = DirectCast(GetType(CAIRS.Frm411TemplateColumnMapDetail).GetMethod("Create_ColMap_From_WindowsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing), DataTable)

            Dim order = map.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(sch.Fn(Interface411_ColumnMapping.Fields.Sort_Index, False)))).ToArray()
            ' Indexes 1, 2 and 10 are chosen because ordering them as text would give 1, 10, 2, so
            ' this array only holds when the rows are sorted by number.
            Assert.Equal({1, 2, 10}, order)
            Assert.Equal("First_Name", map.Rows(0)(sch.Fn(Interface411_ColumnMapping.Fields.Field_Name, False)))
        End Using
    End Sub

End Class
