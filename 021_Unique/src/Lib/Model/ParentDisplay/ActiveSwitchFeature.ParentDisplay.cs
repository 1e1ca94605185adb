/*
 * Re-exposes the Display ActiveSwitchFeature model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ActiveSwitchFeature : Unique.Lib.Model.Display.ActiveSwitchFeature
    {
    }
}
