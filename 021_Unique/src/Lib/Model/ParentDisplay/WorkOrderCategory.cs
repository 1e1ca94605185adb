/*
 * Extends the WorkOrderCategory display model with three child collections. Each one is linked by
 * a WorkOrderCategoryGUID column in its table to this record's GUID.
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
    public class WorkOrderCategory : Unique.Lib.Model.Display.WorkOrderCategory
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "WorkOrderCategoryGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords {get;set;}

        /// <summary>
        /// The bare name WorkOrderMain resolves to the ParentDisplay class in this namespace, so
        /// each order loaded here can also hold its activity, field and package collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "WorkOrderCategoryGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkOrderMain> WorkOrderMainRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "WorkOrderCategoryGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<OrderTrouble> OrderTroubleRecords {get;set;}

        

        
    }
}
