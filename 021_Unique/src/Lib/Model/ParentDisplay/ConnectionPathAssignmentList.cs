/*
 * Parent display ConnectionPathAssignmentList, which takes all members from the Display model and
 * adds only attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPathAssignmentList : Unique.Lib.Model.Display.ConnectionPathAssignmentList
    {
    }

}
