/*
 * Extends the WorkFlowWorkCenterAssociation display model with five child collections. Two are
 * keyed by this record's GUID. The other three all hold WorkFlowField rows but match on different
 * shared columns, so one field row can appear in more than one of them.
 */
using System.Collections.Generic;
using System.Data.Common;

using System.Linq.Expressions;
using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class WorkFlowWorkCenterAssociation : Unique.Lib.Model.Display.WorkFlowWorkCenterAssociation
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowComponentAssociation", TargetColumn = "WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowComponentAssociation> WorkFlowComponentAssociationRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowFieldAssociation", TargetColumn = "WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowFieldAssociation> WorkFlowFieldAssociationRecords {get;set;}

        /// <summary>
        /// Collects WorkFlowField rows that share this record's WorkFlowGUID. For example, a record
        /// with WorkFlowGUID A collects every field whose WorkFlowGUID is A, whatever its work
        /// center.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "WorkFlowGUID", TargetTable = "WorkFlowField", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowField> WorkFlowFieldRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "WorkCenterGUID", TargetTable = "WorkFlowField", TargetColumn = "WorkCenterGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowField> WorkCenter_WorkFlowField_WorkCenter_Records { get; set; }

        /// <summary>
        /// Time_Frame is matched column to column, so rows are grouped by equal time-frame values
        /// rather than by a GUID that names this record.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "Time_Frame", TargetTable = "WorkFlowField", TargetColumn = "Time_Frame")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowField> Time_Frame_WorkFlowField_Time_Frame_Records { get; set; }

        

        
    }
}
