/*
 * Re-exposes the Display AcdMemberGroupNameBySwitch model under ParentDisplay, adding no members
 * of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AcdMemberGroupNameBySwitch : Unique.Lib.Model.Display.AcdMemberGroupNameBySwitch
    {
    }
}
