/*
 * Re-exposes the Display BFTNMerge model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BFTNMerge : Unique.Lib.Model.Display.BFTNMerge
    {
    }
}
