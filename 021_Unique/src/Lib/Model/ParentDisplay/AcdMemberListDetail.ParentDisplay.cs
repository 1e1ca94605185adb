/*
 * Re-exposes the Display AcdMemberListDetail model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AcdMemberListDetail : Unique.Lib.Model.Display.AcdMemberListDetail
    {
    }
}
