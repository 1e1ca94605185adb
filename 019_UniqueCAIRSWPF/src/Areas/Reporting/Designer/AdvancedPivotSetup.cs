using Unique.Bindable;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// The advanced pivot query of the report being designed: the display column whose values
    /// become the pivot's columns and the display column totalled in them. (Stored as
    /// Unique.Meta.Report.PivotSetup.)
    /// </summary>
    public class AdvancedPivotSetup : SimpleBasePropertyManager
    {
        DisplayField m_GroupingField;
        public DisplayField GroupingField
        {
            get { return m_GroupingField; }
            set { SetPropertyField(ref m_GroupingField, value, "GroupingField"); }
        }

        DisplayField m_TotalField;
        public DisplayField TotalField
        {
            get { return m_TotalField; }
            set { SetPropertyField(ref m_TotalField, value, "TotalField"); }
        }
    }
}
