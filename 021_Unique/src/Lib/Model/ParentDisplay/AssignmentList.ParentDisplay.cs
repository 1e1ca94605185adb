/*
 * Re-exposes the Display AssignmentList model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentList : Unique.Lib.Model.Display.AssignmentList
    {
    }
}
