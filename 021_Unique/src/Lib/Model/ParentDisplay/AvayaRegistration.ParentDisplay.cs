/*
 * Re-exposes the Display AvayaRegistration model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaRegistration : Unique.Lib.Model.Display.AvayaRegistration
    {
    }
}
