/*
 * Re-exposes the Display AddressType model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AddressType : Unique.Lib.Model.Display.AddressType
    {
    }
}
