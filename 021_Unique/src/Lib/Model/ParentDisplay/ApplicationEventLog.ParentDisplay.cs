/*
 * Re-exposes the Display ApplicationEventLog model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationEventLog : Unique.Lib.Model.Display.ApplicationEventLog
    {
    }
}
