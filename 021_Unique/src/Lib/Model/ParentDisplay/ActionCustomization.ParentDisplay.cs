/*
 * Re-exposes the Display ActionCustomization model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ActionCustomization : Unique.Lib.Model.Display.ActionCustomization
    {
    }
}
