' Loads a two-row list through DataSourceManager into a GridControl, then uses the grid through
' IBindingTarget. It checks that a list item maps to a target row with its values. It also checks
' that a cell's drop-down counts as loaded only once UpdateTargetCellDropdown has given it data.
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding.General

''' <summary>The client's grid as the binding target of a record's list (DataSourceManagerBase).</summary>
Public Class GridBindingTargetTests

    <Fact>
    Public Sub TheManagerBindsTheLoadedListToTheGridAndItsCellsTakeDropDowns()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("BilledAssignmentAccounts")
        t.Columns.Add("Name", GetType(String))
        t.Rows.Add("North")
        t.Rows.Add("South")
        Dim model As New Unique.Utilities.ModelState("BilledAssignmentAccount.LIST")
        ' The rows go under the "DataSet" key of the model state, which InitializeLoadedData is
        ' given.
        model.HashTable("DataSet") = ds

        Using grid As New CAIRS.GridControl, manager As New DataSourceManager("Accounts")
            manager.InitializeLoadedData(grid, model)

            Assert.Equal(2, grid.UltraGrid.Rows.Count)
            Dim list As IList = CType(grid.DataSource, IList)
            ' list(1) is the second bound item, so its target row holds "South".
            Dim target As ITargetRow = CType(grid, IBindingTarget).GetTargetRowFromListObject(list(1))
            Assert.Equal("South", target.GetValue("Name"))

            ' The drop-down table has ValueKEY and DataVALUE columns, with one entry for "South".
            Dim drop As New DataTable
            drop.Columns.Add("ValueKEY", GetType(String))
            drop.Columns.Add("DataVALUE", GetType(String))
            drop.Rows.Add("South", "South side")
            Assert.False(grid.IsCellDropdownLoaded(target, "Name"))
            grid.UpdateTargetCellDropdown(manager, New UpdateTargetCellDropdownEventArgs(target, "Name") With {.DropdownData = drop})
            Assert.True(grid.IsCellDropdownLoaded(target, "Name"))
        End Using
    End Sub

End Class
