/*
 * Re-exposes the Display ArchiveAggregateList model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ArchiveAggregateList : Unique.Lib.Model.Display.ArchiveAggregateList
    {
    }
}
