/*
 * Extends the WorkFlow display model with three child-row collections. Each one is tagged with the
 * table and column that link it back to this record's GUID. The collections start null, and
 * nothing in this class loads them.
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
    public class WorkFlow : Unique.Lib.Model.Display.WorkFlow
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowTimeFrameAssoc", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowTimeFrameAssoc> WorkFlowTimeFrameAssocRecords {get;set;}

        /// <summary>
        /// The element type has no namespace, so it resolves to the ParentDisplay subclass in this
        /// namespace. Each item can therefore carry its own attachment and trouble collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowWorkCenterAssoc", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkFlowWorkCenterAssoc> WorkFlowWorkCenterAssocRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<OrderTrouble> OrderTroubleRecords {get;set;}

        
    }
}
