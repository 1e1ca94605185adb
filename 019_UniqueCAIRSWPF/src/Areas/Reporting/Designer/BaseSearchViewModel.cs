using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Unique.Bindable;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// What every model with a report search has (the report designer, the bulk import template):
    /// the tree of search groups, the group new criteria go to, and the field picked last. A
    /// derived model finds the fields a stored report names (Import_GetAvailableField), names
    /// them (ResolveCaption) and keeps the errors of missing ones (ResolveError).
    /// </summary>
    public abstract class BaseSearchViewModel : SimpleBasePropertyManager
    {
        /// <summary>
        /// Set while the model is being built or a report is being opened, so that the follow-up
        /// work of AnyItemsChanged waits until the end.
        /// </summary>
        protected bool m_inInitialize;

        ObservableCollection<ReportSearchGroup> m_SearchGroupList;
        /// <summary>The search tree; its first group is the root group.</summary>
        public ObservableCollection<ReportSearchGroup> SearchGroupList
        {
            get { return m_SearchGroupList; }
            set { SetPropertyField(ref m_SearchGroupList, value, "SearchGroupList"); }
        }

        ReportSearchGroup m_SelectedSearchGroup;
        /// <summary>The group new criteria go to.</summary>
        public ReportSearchGroup SelectedSearchGroup
        {
            get { return m_SelectedSearchGroup; }
            private set { SetPropertyField(ref m_SelectedSearchGroup, value, "SelectedSearchGroup"); }
        }

        ReportSearchField m_CurrentSearchField;
        /// <summary>The search criterion picked last (null when a group or another tab's field was picked).</summary>
        public ReportSearchField CurrentSearchField
        {
            get { return m_CurrentSearchField; }
            private set { SetPropertyField(ref m_CurrentSearchField, value, "CurrentSearchField"); }
        }

        string m_OverrideDestination;
        /// <summary>
        /// Where picked fields go (a CustomReportDestination name), whatever tab is shown; empty
        /// to follow the tab.
        /// </summary>
        public string OverrideDestination
        {
            get { return m_OverrideDestination; }
            set { SetPropertyField(ref m_OverrideDestination, value, "OverrideDestination"); }
        }

        /// <summary>Raised after the display, sort or search items changed.</summary>
        public event EventHandler ItemsChanged;

        /// <summary>Tells the listeners that the display, sort or search items changed.</summary>
        public virtual void AnyItemsChanged()
        {
            ItemsChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// A field was picked on a tab (or, with tabChanged, the tab changed): the search criterion
        /// picked becomes the current one.
        /// </summary>
        public virtual void SetSelectedField(bool tabChanged, AvailableField field, DisplayField displayField = null, SortField sortField = null, ReportSearchField searchField = null)
        {
            CurrentSearchField = searchField;
        }

        /// <summary>The caption of a field: its schema caption, else its name made readable.</summary>
        public virtual string ResolveCaption(AvailableField field)
        {
            if (!string.IsNullOrEmpty(field?.Field?.Caption)) return field.Field.Caption;
            return field?.Field?.Name?.FormatVariableNameForDisplay();
        }

        /// <summary>The field of the designer's sources that a stored field names (or a placeholder).</summary>
        protected abstract AvailableField Import_GetAvailableField(FieldBase importField, string parameterTypeName);

        /// <summary>Drops the error entry of a (missing) field that is being removed.</summary>
        public abstract void ResolveError(AvailableField field);

        /// <summary>Makes sure the search tree has its root group, and selects it when no group is.</summary>
        public void InitSearchGroupIfNeeded()
        {
            if (SearchGroupList == null)
            {
                SearchGroupList = new ObservableCollection<ReportSearchGroup>();
            }
            if (!SearchGroupList.Any())
            {
                SearchGroupList.Add(new ReportSearchGroup(this, null));
            }
            if (SelectedSearchGroup == null)
            {
                SetSelectedSearchGroup(SearchGroupList.First());
            }
        }

        /// <summary>Makes the group the one new criteria go to.</summary>
        public void SetSelectedSearchGroup(ReportSearchGroup group)
        {
            if (SelectedSearchGroup != null) SelectedSearchGroup.IsSelected = false;
            SelectedSearchGroup = group;
            if (group != null) group.IsSelected = true;
        }

        /// <summary>Replaces the search tree by the stored one (an empty root group when there is none).</summary>
        protected void Import_SearchGroup(Unique.Meta.Report.SearchGroup root)
        {
            SelectedSearchGroup = null;
            SearchGroupList = new ObservableCollection<ReportSearchGroup>();
            if (root != null)
            {
                SearchGroupList.Add(Import_SearchGroup(root, null));
            }
            InitSearchGroupIfNeeded();
        }

        private ReportSearchGroup Import_SearchGroup(Unique.Meta.Report.SearchGroup stored, ReportSearchGroup parent)
        {
            var group = new ReportSearchGroup(this, parent) { Operator = stored.Operator };
            if (stored.Items != null)
            {
                foreach (var item in stored.Items)
                {
                    var field = Import_GetAvailableField(item.Field, ParameterType.Search.ToString());
                    var searchField = group.AddField(field);
                    searchField.SearchType = item.SearchType;
                    searchField.Value = item.Value;
                    searchField.Value2 = item.Value2;
                    searchField.FunctionEditor = FunctionEditManager.TryGetNew(item.Functions, field);
                }
            }
            if (stored.Groups != null)
            {
                foreach (var sub in stored.Groups)
                {
                    if (sub == null) continue;
                    group.Groups.Add(Import_SearchGroup(sub, group));
                }
            }
            return group;
        }

        /// <summary>
        /// Adds a criterion on the field to the selected group (the root group when none is).
        /// Refused, with a message when showError is set, when there is no field or while
        /// criteria on missing fields remain.
        /// </summary>
        public bool TryAddToSearch(AvailableField field, bool showError)
        {
            if (field == null) return false;
            InitSearchGroupIfNeeded();

            if (SearchGroupList.First().HasInvalidItems())
            {
                if (showError) MessageBox.Show("Missing invalid field(s) must be removed from Search before adding new fields.");
                return false;
            }

            var group = SelectedSearchGroup ?? SearchGroupList.First();
            group.AddField(field);
            AnyItemsChanged();
            return true;
        }
    }
}
