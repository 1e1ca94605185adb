/*
 * Re-exposes the Display AS5300ConnectivityView model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300ConnectivityView : Unique.Lib.Model.Display.AS5300ConnectivityView
    {
    }
}
