/*
 * Re-exposes the Display ArchiveHistory model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ArchiveHistory : Unique.Lib.Model.Display.ArchiveHistory
    {
    }
}
