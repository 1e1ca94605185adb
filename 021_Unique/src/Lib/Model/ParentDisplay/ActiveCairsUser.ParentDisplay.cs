/*
 * Re-exposes the Display ActiveCairsUser model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ActiveCairsUser : Unique.Lib.Model.Display.ActiveCairsUser
    {
    }
}
