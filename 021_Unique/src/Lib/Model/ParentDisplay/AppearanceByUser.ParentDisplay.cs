/*
 * Re-exposes the Display AppearanceByUser model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AppearanceByUser : Unique.Lib.Model.Display.AppearanceByUser
    {
    }
}
