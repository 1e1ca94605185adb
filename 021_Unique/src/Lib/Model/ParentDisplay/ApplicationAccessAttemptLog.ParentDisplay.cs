/*
 * Re-exposes the Display ApplicationAccessAttemptLog model under ParentDisplay, adding no members
 * of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationAccessAttemptLog : Unique.Lib.Model.Display.ApplicationAccessAttemptLog
    {
    }
}
