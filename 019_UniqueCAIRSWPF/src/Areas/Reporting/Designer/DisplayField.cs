using System.Linq;
using Unique.Bindable;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// A display column of the report being designed: the field and the settings of its column.
    /// (The stored form is Unique.Meta.Report.DisplayField; Export makes it.)
    /// </summary>
    public class DisplayField : SimpleBasePropertyManager, IFunctionEditorProvider
    {
        public DisplayField(AvailableField field)
        {
            m_Field = field;
            m_CustomCaption = field?.Caption;
            m_Width = DisplaySet.DefaultWidth;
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

        string m_AggregateOption;
        /// <summary>The aggregate (AggregateOptionList text); empty for none.</summary>
        public string AggregateOption
        {
            get { return m_AggregateOption; }
            set { SetPropertyField(ref m_AggregateOption, value, "AggregateOption"); }
        }

        string m_CombineOption;
        /// <summary>The text joining the value to the previous column's (CombineOptionList); empty for none.</summary>
        public string CombineOption
        {
            get { return m_CombineOption; }
            set { SetPropertyField(ref m_CombineOption, value, "CombineOption"); }
        }

        string m_Format;
        public string Format
        {
            get { return m_Format; }
            set { SetPropertyField(ref m_Format, value, "Format"); }
        }

        string m_CustomCaption;
        /// <summary>The column heading; starts as the field's caption.</summary>
        public string CustomCaption
        {
            get { return m_CustomCaption; }
            set
            {
                if (SetPropertyField(ref m_CustomCaption, value, "CustomCaption")) OnPropertyChanged("Title");
            }
        }

        bool m_IncludeInHeading;
        public bool IncludeInHeading
        {
            get { return m_IncludeInHeading; }
            set { SetPropertyField(ref m_IncludeInHeading, value, "IncludeInHeading"); }
        }

        string m_EditOption;
        public string EditOption
        {
            get { return m_EditOption; }
            set { SetPropertyField(ref m_EditOption, value, "EditOption"); }
        }

        int? m_GroupNumber;
        public int? GroupNumber
        {
            get { return m_GroupNumber; }
            set { SetPropertyField(ref m_GroupNumber, value, "GroupNumber"); }
        }

        int m_Width;
        public int Width
        {
            get { return m_Width; }
            set { SetPropertyField(ref m_Width, value, "Width"); }
        }

        /// <summary>The heading shown: the custom caption, else the field's caption.</summary>
        public string Title
        {
            get { return string.IsNullOrEmpty(CustomCaption) ? Field?.Caption : CustomCaption; }
        }

        /// <summary>The column as a report stores it.</summary>
        public Unique.Meta.Report.DisplayField Export()
        {
            var functions = FunctionEditor?.FunctionSet?.Functions;
            return new Unique.Meta.Report.DisplayField
            {
                Field = Field?.Export(),
                AggregateOption = AggregateOption,
                CombineOption = CombineOption,
                Format = Format,
                CustomCaption = CustomCaption,
                IncludeInHeading = IncludeInHeading,
                EditOption = EditOption,
                GroupNumber = GroupNumber,
                Width = Width,
                Functions = functions != null && functions.Any() ? functions.ToList() : null
            };
        }

        /// <summary>The heading with the aggregate, e.g. "Cost (Sum)".</summary>
        public override string ToString()
        {
            return Title + (string.IsNullOrEmpty(AggregateOption) ? string.Empty : " (" + AggregateOption + ")");
        }
    }
}
