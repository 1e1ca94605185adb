/*
 * Holds one sort of the report being designed: the field, its direction, an aggregate and an
 * optional chain of functions. Each setter hands the new value and the property's name to
 * SetPropertyField. Export copies the current values into the stored Unique.Meta.Report.SortField.
 */
using System.Linq;
using Unique.Bindable;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// A sort of the report being designed. (The stored form is Unique.Meta.Report.SortField;
    /// Export makes it.)
    /// </summary>
    public class SortField : SimpleBasePropertyManager, IFunctionEditorProvider
    {
        /// <summary>
        /// The field is written straight to the backing field, not through the setter; a new sort
        /// starts ascending, with a null aggregate and no function editor.
        /// </summary>
        public SortField(AvailableField field)
        {
            m_Field = field;
        }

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

        bool m_IsDescending;
        public bool IsDescending
        {
            get { return m_IsDescending; }
            set { SetPropertyField(ref m_IsDescending, value, "IsDescending"); }
        }

        string m_AggregateOption;
        /// <summary>The aggregate (AggregateOptionList text); empty for none.</summary>
        public string AggregateOption
        {
            get { return m_AggregateOption; }
            set { SetPropertyField(ref m_AggregateOption, value, "AggregateOption"); }
        }

        /// <summary>The sort as a report stores it.</summary>
        public Unique.Meta.Report.SortField Export()
        {
            // No editor, no function set or an empty function list all export Functions as null;
            // otherwise ToList puts the functions into a new list.
            var functions = FunctionEditor?.FunctionSet?.Functions;
            return new Unique.Meta.Report.SortField
            {
                Field = Field?.Export(),
                IsDescending = IsDescending,
                AggregateOption = AggregateOption,
                Functions = functions != null && functions.Any() ? functions.ToList() : null
            };
        }

        public override string ToString()
        {
            // A field captioned "Date" and sorted descending gives "Date (descending)"; with a
            // null field only the suffix, or an empty string, remains.
            return Field?.Caption + (IsDescending ? " (descending)" : string.Empty);
        }
    }
}
