/*
 * Re-exposes the Display AS5300APICache model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300APICache : Unique.Lib.Model.Display.AS5300APICache
    {
    }
}
