using System.Collections.ObjectModel;
using System.Linq;
using Unique.Bindable;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Utilities;
using Unique.Utilities.Search;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// A group of the search of the report being designed: its criteria and nested groups, joined
    /// by AND or OR. (Stored as Unique.Meta.Report.SearchGroup.)
    /// </summary>
    public class ReportSearchGroup : SimpleBasePropertyManager
    {
        public ReportSearchGroup(BaseSearchViewModel owner, ReportSearchGroup parent)
        {
            Owner = owner;
            Parent = parent;
            Items = new ObservableCollection<ReportSearchField>();
            Groups = new ObservableCollection<ReportSearchGroup>();
        }

        public BaseSearchViewModel Owner { get; private set; }

        /// <summary>The group holding this one; null for the root group.</summary>
        public ReportSearchGroup Parent { get; private set; }

        public ObservableCollection<ReportSearchField> Items { get; private set; }

        public ObservableCollection<ReportSearchGroup> Groups { get; private set; }

        SearchOperator m_Operator;
        /// <summary>How the criteria and groups are joined.</summary>
        public SearchOperator Operator
        {
            get { return m_Operator; }
            set { SetPropertyField(ref m_Operator, value, "Operator"); }
        }

        bool m_IsSelected;
        public bool IsSelected
        {
            get { return m_IsSelected; }
            set { SetPropertyField(ref m_IsSelected, value, "IsSelected"); }
        }

        /// <summary>True when this group or a group under it holds a criterion.</summary>
        public bool HasItems()
        {
            return Items.Any() || Groups.Any(g => g.HasItems());
        }

        /// <summary>True when a criterion here or below names a field that could not be found.</summary>
        public bool HasInvalidItems()
        {
            return Items.Any(i => i.Field?.ErrorState != null && !ConvHelper.TryBoolean(i.Field.ErrorState.IsGood, false))
                || Groups.Any(g => g.HasInvalidItems());
        }

        /// <summary>Adds a criterion on the field to this group.</summary>
        public ReportSearchField AddField(AvailableField field)
        {
            var result = new ReportSearchField(this, field);
            Items.Add(result);
            return result;
        }

        /// <summary>Adds an empty group under this (the selected) group and makes it the selected group.</summary>
        public ReportSearchGroup AddGroupToSelectedGroup()
        {
            var result = new ReportSearchGroup(Owner, this);
            Groups.Add(result);
            result.SetSelected();
            return result;
        }

        /// <summary>
        /// Removes the group with its criteria; the root group cannot go, so it is emptied instead.
        /// The parent becomes the selected group.
        /// </summary>
        public void RemoveSelf()
        {
            foreach (var item in Items.ToList())
            {
                item.RemoveSelf();
            }
            foreach (var group in Groups.ToList())
            {
                group.RemoveSelf();
            }
            if (Parent != null)
            {
                Parent.Groups.Remove(this);
                if (IsSelected) Parent.SetSelected();
            }
        }

        /// <summary>Makes this the group new criteria go to.</summary>
        public void SetSelected()
        {
            Owner?.SetSelectedSearchGroup(this);
        }

        /// <summary>The group as a report stores it.</summary>
        public Unique.Meta.Report.SearchGroup Export()
        {
            var result = new Unique.Meta.Report.SearchGroup { Operator = Operator };
            foreach (var item in Items)
            {
                result.Items.Add(item.Export());
            }
            foreach (var group in Groups)
            {
                result.Groups.Add(group.Export());
            }
            return result;
        }

        public override string ToString()
        {
            return Operator.ToString();
        }
    }
}
