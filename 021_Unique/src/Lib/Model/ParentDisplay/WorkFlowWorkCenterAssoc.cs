/*
 * Extends the WorkFlowWorkCenterAssoc display model with two child collections whose rows point
 * back to this record's GUID through a WorkFlowWorkCenterAssocGUID column.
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
    public class WorkFlowWorkCenterAssoc : Unique.Lib.Model.Display.WorkFlowWorkCenterAssoc
    {

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowWorkCenterAttachmentDef", TargetColumn = "WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowWorkCenterAttachmentDef> WorkFlowWorkCenterAttachmentDefRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTroubleWorkCenterAssoc", TargetColumn = "WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<OrderTroubleWorkCenterAssoc> OrderTroubleWorkCenterAssocRecords {get;set;}

        

        
    }
}
