/*
 * Adds three collections to the Display WorkFlowCustomField: configuration package fields and work
 * package fields, both matched on WorkFlowCustomFieldGUID, and report template cells.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowCustomField : Unique.Lib.Model.Display.WorkFlowCustomField
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageFields", TargetColumn = "WorkFlowCustomFieldGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageField> ConfigurationPackageFieldRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackageFields", TargetColumn = "WorkFlowCustomFieldGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkPackageField> WorkPackageFieldRecords { get; set; }

        /// <summary>
        /// Report cells link through a column named WorkOrderCustomFieldGUID rather than
        /// WorkFlowCustomFieldGUID, so renaming either column must be reflected here.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CustomReportTemplateCell", TargetColumn = "WorkOrderCustomFieldGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CustomReportTemplateCell> CustomReportTemplateCellRecords { get; set; }
    }
}
