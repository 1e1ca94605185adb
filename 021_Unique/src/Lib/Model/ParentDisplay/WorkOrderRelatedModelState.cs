/*
 * Subclasses the Display WorkOrderRelatedModelState model without adding members, exposing only
 * what that base class defines.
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
    public class WorkOrderRelatedModelState : Unique.Lib.Model.Display.WorkOrderRelatedModelState
    {
        


        
    }
}
