/*
 * Re-exposes the Display AssignmentListByPath model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentListByPath : Unique.Lib.Model.Display.AssignmentListByPath
    {
    }
}
