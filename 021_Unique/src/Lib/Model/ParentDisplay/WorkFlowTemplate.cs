/*
 * Extends the WorkFlowTemplate display model with two child collections, each matching a
 * WorkFlowTemplateGUID column against this record's GUID. Both collections start null.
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
    public class WorkFlowTemplate : Unique.Lib.Model.Display.WorkFlowTemplate
    {
        /// <summary>
        /// The table name, WorkOrdersWorkFlowTemplateDataComponents, differs from the element type
        /// name, so the attribute string must name the table itself.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrdersWorkFlowTemplateDataComponents", TargetColumn = "WorkFlowTemplateGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowTemplateDataComponent> WorkFlowTemplateDataComponentRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowTemplateFields", TargetColumn = "WorkFlowTemplateGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowTemplateField> WorkFlowTemplateFieldRecords {get;set;}

        

        
    }
}
