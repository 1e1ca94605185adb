/*
 * Adds nothing to the Display WorkOrderOrgAssoc model and only reapplies the ParentDisplay
 * attributes.
 */
using System.Data.Common;

using System.Linq.Expressions;
using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class WorkOrderOrgAssoc : Unique.Lib.Model.Display.WorkOrderOrgAssoc
    {
        


        
    }
}
