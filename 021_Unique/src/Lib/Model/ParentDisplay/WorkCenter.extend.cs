/*
 * Extends the Display WorkCenter with six child collections. Each is declared by a ForeignKey
 * attribute that pairs this record's GUID with a column in another table, and Ignore keeps them
 * out of column mapping. Five link through WorkCenterGUID and one through RunFromWorkCenterGUID.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class WorkCenter : Unique.Lib.Model.Display.WorkCenter
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowWorkCenterAssoc", TargetColumn = "WorkCenterGUID")]
        [Ignore]
        public IEnumerable<WorkFlowWorkCenterAssoc> WorkFlowWorkCenterAssocRecords { get; set; }

        /// <summary>
        /// This is a separate table from WorkFlowWorkCenterAssoc above, with its own ParentDisplay
        /// type, though both link through WorkCenterGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowWorkCenterAssociation", TargetColumn = "WorkCenterGUID")]
        [Ignore]
        public IEnumerable<WorkFlowWorkCenterAssociation> WorkFlowWorkCenterAssociationRecords { get; set; }

        /// <summary>
        /// The table name Profile_Work_Center_Association differs from the ProfileWorkCenterAssoc
        /// type, because TargetTable holds the table name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Profile_Work_Center_Association", TargetColumn = "WorkCenterGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ProfileWorkCenterAssoc> ProfileWorkCenterAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderLogTime", TargetColumn = "WorkCenterGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderLogTime> WorkOrderLogTimeRecords { get; set; }

        /// <summary>
        /// Script associations link through the work center they run from.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptTableAssoc", TargetColumn = "RunFromWorkCenterGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SwitchScriptTableAssoc> SwitchScriptTableAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderWorkCenterAssoc", TargetColumn = "WorkCenterGUID")]
        [Ignore]
        public IEnumerable<WorkOrderWorkCenterAssoc> WorkOrderWorkCenterAssocRecords { get; set; }
    }
}
