/*
 * Builds FindReplaceViewModel from a DataSet. Columns come from the first table, and here the
 * DropDown_KeyType table supplies the KeyType column's choices from its ValueKEY and DataVALUE
 * rows. Selection tracks the chosen column and replacement, and FindReplaceSearchItem.IsMatch
 * tests a DataRow against a text filter or a dropdown filter.
 */
using System;
using System.Data;
using Unique.Base;
using Unique.CAIRS.WPF.Element.FindReplace;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class FindReplaceViewModelTests
    {
        private static DataSet ConfigData()
        {
            var ds = new DataSet();
            var entries = ds.Tables.Add("Entries");
            entries.Columns.Add("Element", typeof(string));
            entries.Columns.Add("Position", typeof(int));
            entries.Columns.Add("KeyType", typeof(byte));
            entries.Rows.Add("msg>mwi", 10, (byte)1);
            // The second row leaves KeyType as DBNull, the empty cell the dropdown filter test
            // relies on.
            entries.Rows.Add("line", 20, DBNull.Value);
            var lookup = ds.Tables.Add("DropDown_KeyType");
            // The lookup columns are untyped, so they hold strings; the key "1" pairs with the
            // byte 1 in the first entries row.
            lookup.Columns.Add("ValueKEY");
            lookup.Columns.Add("DataVALUE");
            lookup.Rows.Add("1", "Primary");
            lookup.Rows.Add("2", "Secondary");
            return ds;
        }

        [Fact]
        public void TheColumnsComeFromTheFirstTableAndDropdownTablesGiveTheirChoices()
        {
            var model = FindReplaceViewModel.NewForDataSet(ConfigData());

            // Only the first table's columns are offered; the lookup table contributes choices,
            // not columns.
            Assert.Equal(new[] { "Element", "Position", "KeyType" }, model.Columns.ConvertAll(c => c.ColumnName));
            var keyType = model.Columns[2];
            Assert.True(keyType.HasDropdown);
            // DropdownList keeps the lookup rows' order, so index 1 is the Secondary row.
            Assert.Equal("Secondary", keyType.DropdownList[1].Value);
            Assert.False(model.Columns[0].HasDropdown);
        }

        [Fact]
        public void OnlyATextColumnAllowsFindingPartOfItsText()
        {
            var model = FindReplaceViewModel.NewForDataSet(ConfigData());

            // AllowFind is true only for the string column; the int column and the dropdown column
            // both refuse partial text search.
            model.Selection.Column = model.Columns[0];
            Assert.True(model.Selection.AllowFind);
            model.Selection.Column = model.Columns[1];
            Assert.False(model.Selection.AllowFind);
            model.Selection.Column = model.Columns[2];
            Assert.False(model.Selection.AllowFind);
        }

        [Fact]
        public void AChangedColumnDropsTheChosenReplacement()
        {
            var model = FindReplaceViewModel.NewForDataSet(ConfigData());
            model.Selection.Column = model.Columns[2];
            model.Selection.ReplacementItem = model.Columns[2].DropdownList[0];

            // Switching the column clears ReplacementItem chosen from the previous column's
            // dropdown.
            model.Selection.Column = model.Columns[0];

            Assert.Null(model.Selection.ReplacementItem);
        }

        [Fact]
        public void ATextFilterMatchesRowsContainingItsText()
        {
            var ds = ConfigData();
            var model = FindReplaceViewModel.NewForDataSet(ds);
            // The text filter matches by containment: "mwi" lies inside the first row's element
            // and not inside "line".
            var filter = new FindReplaceSearchItem { Column = model.Columns[0], SearchText = "mwi" };

            Assert.True(filter.IsMatch(ds.Tables[0].Rows[0]));
            Assert.False(filter.IsMatch(ds.Tables[0].Rows[1]));
        }

        [Fact]
        public void ADropdownFilterMatchesTheChosenKeyOrAnEmptyCell()
        {
            var ds = ConfigData();
            var model = FindReplaceViewModel.NewForDataSet(ds);
            // The first dropdown item carries key "1", equal to the first row's KeyType. The
            // second row's DBNull fails a chosen key but matches once no item is chosen.
            var filter = new FindReplaceSearchItem { Column = model.Columns[2], SearchItem = model.Columns[2].DropdownList[0] };

            Assert.True(filter.IsMatch(ds.Tables[0].Rows[0]));
            Assert.False(filter.IsMatch(ds.Tables[0].Rows[1]));

            filter.SearchItem = null;
            Assert.True(filter.IsMatch(ds.Tables[0].Rows[1]));
        }
    }
}
