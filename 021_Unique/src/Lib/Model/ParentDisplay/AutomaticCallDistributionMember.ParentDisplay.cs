/*
 * Re-exposes the Display AutomaticCallDistributionMember model in ParentDisplay, adding no
 * members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AutomaticCallDistributionMember : Unique.Lib.Model.Display.AutomaticCallDistributionMember
    {
    }
}
