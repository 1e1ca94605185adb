/*
 * Re-exposes the Display AS5300EquipmentServicesView model under ParentDisplay, adding no members
 * of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300EquipmentServicesView : Unique.Lib.Model.Display.AS5300EquipmentServicesView
    {
    }
}
