/*
 * Extends the WorkOrderField display model with one collection of field positions. Each position
 * row's OrderFieldGUID matches this field's GUID, and the collection is null until assigned.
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
    public class WorkOrderField : Unique.Lib.Model.Display.WorkOrderField
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderFieldPosition", TargetColumn = "OrderFieldGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderFieldPosition> WorkOrderFieldPositionRecords {get;set;}

        

        
    }
}
