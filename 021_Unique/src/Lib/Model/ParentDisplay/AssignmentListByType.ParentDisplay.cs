/*
 * Re-exposes the Display AssignmentListByType model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignmentListByType : Unique.Lib.Model.Display.AssignmentListByType
    {
    }
}
