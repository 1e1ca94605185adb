using Unique.Bindable;

namespace Unique.Meta.Report
{
    /// <summary>
    /// One recipient of a report's distribution (the e-mail the report designer sends with the
    /// report's subject and body). The report's custom settings (CustomConfig.DistributionList)
    /// keep the list as JSON. The designer's grid always ends with one blank template row: its
    /// first edit turns it into a real recipient and a new template row is added.
    /// </summary>
    public class DistributionMember : BasePropertyManager
    {
        private string m_EmailAddress;
        /// <summary>The address the report is sent to.</summary>
        public string EmailAddress
        {
            get { return m_EmailAddress; }
            set { SetPropertyField(ref m_EmailAddress, value); }
        }

        private bool m_IsTemplateRow;
        /// <summary>The blank entry row at the bottom of the designer's grid, not yet a recipient.</summary>
        public bool IsTemplateRow
        {
            get { return m_IsTemplateRow; }
            set { SetPropertyField(ref m_IsTemplateRow, value); }
        }
    }
}

// Named by using directives of the report files (CustomConfig, FrmCustomReport); the
// distribution types are in Unique.Meta.Report.
namespace Unique.Meta.Def.ReportDistribution { }
