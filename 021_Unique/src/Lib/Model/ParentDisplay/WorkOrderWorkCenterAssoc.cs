/*
 * Extends the WorkOrderWorkCenterAssoc display model with activity and field-position collections,
 * both linked to this record's GUID by an OrderWorkCenterGUID column.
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
    public class WorkOrderWorkCenterAssoc : Unique.Lib.Model.Display.WorkOrderWorkCenterAssoc
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderActivity", TargetColumn = "OrderWorkCenterGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderActivity> WorkOrderActivityRecords {get;set;}

        /// <summary>
        /// The WorkOrderFieldPosition table is also reached from WorkOrderMain via OrderGUID and
        /// from WorkOrderField via OrderFieldGUID; here it is matched by work center.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderFieldPosition", TargetColumn = "OrderWorkCenterGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderFieldPosition> WorkOrderFieldPositionRecords {get;set;}

        

        
    }
}
