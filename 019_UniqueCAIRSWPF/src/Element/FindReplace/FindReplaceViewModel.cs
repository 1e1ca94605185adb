using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using Unique.Base;
using Unique.Bindable;

namespace Unique.CAIRS.WPF.Element.FindReplace
{
    /// <summary>
    /// The find and replace dialog's model: the columns of the first table of a DataSet, the
    /// selection being built, and the filter row being entered.
    /// </summary>
    public class FindReplaceViewModel : SimpleBasePropertyManager
    {
        public const string DropdownTablePrefix = "DropDown_";
        public const string DropdownKeyColumn = "ValueKEY";
        public const string DropdownValueColumn = "DataVALUE";

        /// <summary>
        /// One entry per column of the DataSet's first table; a column whose "DropDown_" table the
        /// DataSet holds gets that table's rows as its choices.
        /// </summary>
        public static FindReplaceViewModel NewForDataSet(DataSet dataSet)
        {
            var model = new FindReplaceViewModel();
            foreach (DataColumn col in dataSet.Tables[0].Columns)
            {
                var column = new FindReplaceColumn { ColumnName = col.ColumnName, DataType = col.DataType };
                var lookup = dataSet.Tables[DropdownTablePrefix + col.ColumnName];
                if (lookup != null)
                {
                    column.DropdownList = lookup.Rows.Cast<DataRow>()
                        .Select(r => (IKeyValue)new KeyValue<object> { Key = r[DropdownKeyColumn], Value = r[DropdownValueColumn] })
                        .ToList();
                }
                model.Columns.Add(column);
            }
            return model;
        }

        public FindReplaceViewModel()
        {
            this.Columns = new List<FindReplaceColumn>();
            this.Selection = new FindReplaceSelection();
            m_newSearchItem = new FindReplaceSearchItem();
        }

        public List<FindReplaceColumn> Columns { get; private set; }

        public FindReplaceSelection Selection { get; private set; }

        private FindReplaceSearchItem m_newSearchItem;
        public FindReplaceSearchItem NewSearchItem
        {
            get { return m_newSearchItem; }
            set { SetPropertyField(ref m_newSearchItem, value); }
        }
    }

    /// <summary>
    /// A column that can be searched or changed.
    /// </summary>
    public class FindReplaceColumn
    {
        public string ColumnName { get; set; }

        public Type DataType { get; set; }

        /// <summary>
        /// The choices of a dropdown column (key and display value); null for other columns.
        /// </summary>
        public List<IKeyValue> DropdownList { get; set; }

        public bool HasDropdown => this.DropdownList != null;

        public override string ToString() => this.ColumnName;
    }

    /// <summary>
    /// What the user confirmed: the column to change, what to find and put in its place, and the
    /// filters a row must pass (all of them) to be changed.
    /// </summary>
    public class FindReplaceSelection : SimpleBasePropertyManager
    {
        public FindReplaceSelection()
        {
            this.FilterList = new ObservableCollection<FindReplaceSearchItem>();
        }

        private FindReplaceColumn m_column;
        public FindReplaceColumn Column
        {
            get { return m_column; }
            set
            {
                if (SetPropertyField(ref m_column, value))
                {
                    this.ReplacementItem = null;
                    OnPropertyChanged(nameof(AllowFind));
                }
            }
        }

        /// <summary>
        /// Only text columns are searched for a part of their text; other columns are replaced
        /// whole, dropdown columns by one of their choices.
        /// </summary>
        public bool AllowFind => this.Column != null && !this.Column.HasDropdown && this.Column.DataType == typeof(string);

        private string m_findText = string.Empty;
        public string FindText
        {
            get { return m_findText; }
            set { SetPropertyField(ref m_findText, value); }
        }

        private string m_replacementText = string.Empty;
        public string ReplacementText
        {
            get { return m_replacementText; }
            set { SetPropertyField(ref m_replacementText, value); }
        }

        private bool m_replaceEntireCell;
        public bool ReplaceEntireCell
        {
            get { return m_replaceEntireCell; }
            set { SetPropertyField(ref m_replaceEntireCell, value); }
        }

        private IKeyValue m_replacementItem;
        public IKeyValue ReplacementItem
        {
            get { return m_replacementItem; }
            set { SetPropertyField(ref m_replacementItem, value); }
        }

        public ObservableCollection<FindReplaceSearchItem> FilterList { get; private set; }
    }

    /// <summary>
    /// A filter: the row's value in Column must contain SearchText (a dropdown column: its key must
    /// be the chosen item's key).
    /// </summary>
    public class FindReplaceSearchItem : SimpleBasePropertyManager
    {
        private FindReplaceColumn m_column;
        public FindReplaceColumn Column
        {
            get { return m_column; }
            set { SetPropertyField(ref m_column, value); }
        }

        private string m_searchText = string.Empty;
        public string SearchText
        {
            get { return m_searchText; }
            set { SetPropertyField(ref m_searchText, value); }
        }

        private IKeyValue m_searchItem;
        public IKeyValue SearchItem
        {
            get { return m_searchItem; }
            set { SetPropertyField(ref m_searchItem, value); }
        }

        public bool IsMatch(DataRow row)
        {
            object value = row[this.Column.ColumnName];
            if (this.Column.HasDropdown)
            {
                if (this.SearchItem == null) return value == DBNull.Value;
                return value != DBNull.Value && value.ToString() == Convert.ToString(this.SearchItem.Key);
            }
            string text = value == DBNull.Value ? string.Empty : value.ToString();
            return text.Contains(this.SearchText ?? string.Empty);
        }
    }
}
