using System.Linq;
using Unique.Bindable;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Utilities.Search;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// A criterion of the search of the report being designed: the field, the comparison (a
    /// SearchTypes name) and the value or values. (Stored as Unique.Meta.Report.SearchField.)
    /// </summary>
    public class ReportSearchField : SimpleBasePropertyManager, IFunctionEditorProvider
    {
        public ReportSearchField(ReportSearchGroup parent, AvailableField field)
        {
            Parent = parent;
            m_Field = field;
            var type = field?.Field?.GetFieldType();
            m_SearchType = type == null ? SearchTypes.EqualTo : SearchTypes.DefaultSearchType(type);
        }

        /// <summary>The group holding the criterion.</summary>
        public ReportSearchGroup Parent { get; private set; }

        AvailableField m_Field;
        public AvailableField Field
        {
            get { return m_Field; }
            set { SetPropertyField(ref m_Field, value, "Field"); }
        }

        FunctionEditManager m_FunctionEditor;
        public FunctionEditManager FunctionEditor
        {
            get { return m_FunctionEditor; }
            set { SetPropertyField(ref m_FunctionEditor, value, "FunctionEditor"); }
        }

        string m_SearchType;
        /// <summary>The comparison, as SearchTypes names it; starts as the default for the field's type.</summary>
        public string SearchType
        {
            get { return m_SearchType; }
            set { SetPropertyField(ref m_SearchType, value, "SearchType"); }
        }

        string m_Value;
        public string Value
        {
            get { return m_Value; }
            set { SetPropertyField(ref m_Value, value, "Value"); }
        }

        string m_Value2;
        /// <summary>The upper value of a "Between" comparison.</summary>
        public string Value2
        {
            get { return m_Value2; }
            set { SetPropertyField(ref m_Value2, value, "Value2"); }
        }

        /// <summary>Removes the criterion from its group (and the error entry of a missing field).</summary>
        public void RemoveSelf()
        {
            Parent.Items.Remove(this);
            if (Field != null) Parent.Owner?.ResolveError(Field);
        }

        /// <summary>Adds a copy of the criterion right after it in its group.</summary>
        public ReportSearchField AddCopy()
        {
            var copy = new ReportSearchField(Parent, Field)
            {
                SearchType = SearchType,
                Value = Value,
                Value2 = Value2
            };
            var functions = FunctionEditor?.FunctionSet?.Functions;
            if (functions != null && functions.Any())
            {
                copy.FunctionEditor = FunctionEditManager.TryGetNew(functions.Select(f => f.Copy()).ToList(), Field);
            }
            Parent.Items.Insert(Parent.Items.IndexOf(this) + 1, copy);
            return copy;
        }

        /// <summary>The criterion as a report stores it.</summary>
        public SearchField Export()
        {
            var functions = FunctionEditor?.FunctionSet?.Functions;
            return new SearchField
            {
                Field = Field?.Export(),
                SearchType = SearchType,
                Value = Value,
                Value2 = Value2,
                Functions = functions != null && functions.Any() ? functions.ToList() : null
            };
        }

        public override string ToString()
        {
            return Field?.Caption + " " + SearchType + " " + Value + (string.IsNullOrEmpty(Value2) ? string.Empty : " - " + Value2);
        }
    }
}
