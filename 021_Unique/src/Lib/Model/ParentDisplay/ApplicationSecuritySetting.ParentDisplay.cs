/*
 * Re-exposes the Display ApplicationSecuritySetting model under ParentDisplay, adding no members
 * of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationSecuritySetting : Unique.Lib.Model.Display.ApplicationSecuritySetting
    {
    }
}
