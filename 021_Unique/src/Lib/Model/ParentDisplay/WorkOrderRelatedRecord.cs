/*
 * Extends the WorkOrderRelatedRecord display model with one collection of rows from
 * WorkOrderRelatedModelStates whose RelatedRecordGUID equals this record's GUID. The collection
 * stays null until assigned.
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
    public class WorkOrderRelatedRecord : Unique.Lib.Model.Display.WorkOrderRelatedRecord
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderRelatedModelStates", TargetColumn = "RelatedRecordGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderRelatedModelState> WorkOrderRelatedModelStateRecords {get;set;}

        
    }
}
