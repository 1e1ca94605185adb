/*
 * Re-exposes the Display AvayaButton model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaButton : Unique.Lib.Model.Display.AvayaButton
    {
    }
}
